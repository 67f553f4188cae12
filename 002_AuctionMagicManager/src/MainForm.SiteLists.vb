' Loads the form's auction lists from auction-site pages shown in the embedded browser, and opens
' the dialogs that act on checked rows. A menu handler clears a list, stores a step name in
' BrowserFlag, resets CurrentPage and navigates. The matching get method then cuts rows out of the
' page source into string arrays and adds them to ListView2, ListView3 or ListView4. It requests
' the next result page for as long as rows keep appearing. A second chain reuses CurrentPage as a
' row index: each getDetailData method reads access and watch counts from one auction's detail
' page into that row's last columns, then moves to the next row until the list ends or the
' free-edition cap of 10 is hit. setListViewVisible shows one list at a time and enables only the
' menus that belong to it.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    '再出品リスト１取得----------------------------------------
    Private Sub getReSubmitList1(ByVal source As String)
        ' Stays True only if the page yields no rows. It then decides whether another page is
        ' requested, so paging stops at the first page with no rows.
        Dim SW As Boolean = True
        Dim AuctionInfo() As String

        ' Narrows the source to the block between the LISTING and /LISTING comment markers. The
        ' markers contain bare LF line breaks, so they match only where the page uses LF at those
        ' points.
        source = StringControl.GetBetween(source, "<!--" + vbLf + "LISTING" + vbLf + "-->", "<!--" + vbLf + "/LISTING" + vbLf + "-->")

        ' Each row carries a name=aidlist input. Nothing in the loop body changes source except
        ' the StringControl calls, so the loop can only end if those calls consume the text they
        ' read.
        Do While source.IndexOf("name=aidlist") <> -1
            ' ReDim without Preserve creates a fresh eight-slot array for each row, so rows do not
            ' share one array.
            ReDim AuctionInfo(7)
            AuctionInfo(0) = StringControl.GetBetween2(source, "value=", " ") 'id
            ' Skipping to the next link puts the auction title next in source. Every later read
            ' depends on this fixed order of cells within the row.
            StringControl.DeleteHead2(source, "<A href")
            AuctionInfo(1) = StringControl.GetBetween2(source, """>", "</A>") '名前
            AuctionInfo(2) = StringControl.GetBetween2(source, "<TD noWrap align=right><B>", "</B></TD>") '開始値段
            AuctionInfo(3) = StringControl.GetBetween2(source, "<TD noWrap align=right>", "</TD>") '即決値段
            StringControl.DeleteHead2(source, "<A href")
            AuctionInfo(4) = StringControl.GetBetween2(source, """>", "</A>") '現在値段
            ' Three links are passed over before the relist link is expected. If that link's
            ' target lacks resubmit, the check below moves one link further, so the relist address
            ' comes from the fourth or fifth link after the current price.
            StringControl.DeleteHead2(source, "<A href")
            StringControl.DeleteHead2(source, "<A href")
            StringControl.DeleteHead2(source, "<A href")
            AuctionInfo(5) = StringControl.GetBetween2(source, "=""", """>") '再出品情報（再出品リンク）

            If AuctionInfo(5).IndexOf("resubmit") = -1 Then
                StringControl.DeleteHead2(source, "<A href")
                AuctionInfo(5) = StringControl.GetBetween2(source, "=""", """>")
            End If
            ' Placeholders for the access count and watch count, which getDetailData1 later writes
            ' into SubItems 6 and 7 of this row.
            AuctionInfo(6) = "-"
            AuctionInfo(7) = "-"

            Me.ListView2.Items.Add(New ListViewItem(AuctionInfo))

            SW = False
        Loop

        ' Tree node 1 is selected each time a page of this list is parsed, together with showing
        ' ListView2.
        Me.TreeView1.SelectedNode = Me.TreeView1.Nodes.Item(1)

        '一覧表示
        setListViewVisible(2)

        '次ページがある場合、次ページを取得する
        If SW = False Then
            ' CurrentPage counts result pages here. For example, a run that finds rows on pages 1
            ' and 2 requests page 3, and if page 3 has none, nothing more is requested.
            CurrentPage += 1
            Me.AxWebBrowser1.Navigate("http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=closed&hasWinner=1&apg=" + CurrentPage.ToString)
        End If

    End Sub

    '再出品リスト２取得----------------------------------------
    Private Sub MenuItem_getReSubmitList2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem29.Click, MenuItem_getReSubmitList2.Click
        ' Clearing first matters because getReSubmitList2 only appends; without it, rows from an
        ' earlier run would stay in the list.
        Me.ListView3.Items.Clear()  '表示クリア
        setListViewVisible(3)
        Me.BrowserFlag = "getReSubmitList2"
        ' Starts at 1 because the first request carries no page number; getReSubmitList2 then asks
        ' for pages 2, 3 and so on.
        Me.CurrentPage = 1
        Me.AxWebBrowser1.Navigate("http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=closed&hasWinner=0")
    End Sub

    ''' <summary>
    ''' Reads one result page of closed auctions without a winner into ListView3, and requests the
    ''' next page if this one held at least one row.
    ''' </summary>
    Private Sub getReSubmitList2(ByVal source As String)
        Dim SW As Boolean = True
        Dim AuctionInfo() As String

        source = StringControl.GetBetween(source, "<!--" + vbLf + "LISTING" + vbLf + "-->", "<!--" + vbLf + "/LISTING" + vbLf + "-->")

        ' The page is parsed in one of two layouts. If any cell uses align=center, the status cell
        ' is looked up with that attribute; otherwise align=middle is used. The other cells are
        ' read the same way in both branches.
        If source.IndexOf("align=center") <> -1 Then
            '取引中のみオークションリスト処理
            Do While source.IndexOf("name=aidlist") <> -1
                ReDim AuctionInfo(7)
                AuctionInfo(0) = StringControl.GetBetween2(source, "value=", " ") 'id
                StringControl.DeleteHead2(source, "<A href")
                AuctionInfo(1) = StringControl.GetBetween2(source, """>", "</A>") '名前
                AuctionInfo(2) = StringControl.GetBetween2(source, "<TD noWrap align=right><B>", "</B></TD>") '開始値段
                AuctionInfo(3) = StringControl.GetBetween2(source, "<TD noWrap align=right>", "</TD>") '即決値段
                AuctionInfo(4) = StringControl.GetBetween2(source, "<TD noWrap align=center>", "</TD>") 'ステータス
                ' A status cell may hold a link. In that case only the link's visible text is kept
                ' in slot 4.
                If AuctionInfo(4).IndexOf("<A href") <> -1 Then
                    AuctionInfo(4) = StringControl.GetBetween(AuctionInfo(4), """>", "</A>")
                End If
                ' Slot 5 is the next link target after the status. Unlike getReSubmitList1, there
                ' is no check for a relist address here.
                AuctionInfo(5) = StringControl.GetBetween2(source, "<A href=""", """>") '再出品情報 ※再出品リンク無し
                ' Dashes stand in until getDetailData2 writes the access and watch counts into
                ' SubItems 6 and 7.
                AuctionInfo(6) = "-"
                AuctionInfo(7) = "-"

                Me.ListView3.Items.Add(New ListViewItem(AuctionInfo))

                SW = False
            Loop
        Else
            'その他オークションリスト処理
            Do While source.IndexOf("name=aidlist") <> -1
                ReDim AuctionInfo(7)
                AuctionInfo(0) = StringControl.GetBetween2(source, "value=", " ") 'id
                StringControl.DeleteHead2(source, "<A href")
                AuctionInfo(1) = StringControl.GetBetween2(source, """>", "</A>") '名前
                AuctionInfo(2) = StringControl.GetBetween2(source, "<TD noWrap align=right><B>", "</B></TD>") '開始値段
                AuctionInfo(3) = StringControl.GetBetween2(source, "<TD noWrap align=right>", "</TD>") '即決値段
                AuctionInfo(4) = StringControl.GetBetween2(source, "<TD noWrap align=middle>", "</TD>") 'ステータス
                If AuctionInfo(4).IndexOf("<A href") <> -1 Then
                    AuctionInfo(4) = StringControl.GetBetween(AuctionInfo(4), """>", "</A>")
                End If
                AuctionInfo(5) = StringControl.GetBetween2(source, "<A href=""", """>") '再出品情報
                AuctionInfo(6) = "-"
                AuctionInfo(7) = "-"

                Me.ListView3.Items.Add(New ListViewItem(AuctionInfo))

                SW = False
            Loop
        End If

        ' Tree node 2 is selected alongside showing ListView3.
        Me.TreeView1.SelectedNode = Me.TreeView1.Nodes.Item(2)

        '一覧表示
        setListViewVisible(3)

        '次ページがある場合、次ページを取得する
        If SW = False Then
            ' As in getReSubmitList1, a page with no rows ends the paging, so the last request
            ' always returns an empty page.
            CurrentPage += 1
            Me.AxWebBrowser1.Navigate("http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=closed&hasWinner=0&apg=" + CurrentPage.ToString)
        End If

    End Sub

    '出品中リスト取得----------------------------------------
    Private Sub MenuItem_getSellingList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem30.Click, MenuItem_getSellingList.Click
        ' The list is cleared because getSellingList only appends rows.
        Me.ListView4.Items.Clear()  '表示クリア
        setListViewVisible(4)
        ' The step name and page counter are set before navigating; the first request has no page
        ' number, so the follow-up pages start at 2.
        Me.BrowserFlag = "getSellingList"
        Me.CurrentPage = 1
        Me.AxWebBrowser1.Navigate("http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling")
    End Sub

    ''' <summary>
    ''' Reads one page of currently listed auctions into ListView4, nine columns per row, and
    ''' requests the next page if any row was found.
    ''' </summary>
    Private Sub getSellingList(ByVal source As String)
        Dim SW As Boolean = True
        Dim AuctionInfo() As String

        source = StringControl.GetBetween(source, "<!--" + vbLf + "LISTING" + vbLf + "-->", "<!--" + vbLf + "/LISTING" + vbLf + "-->")

        ' Chooses between the align=center and align=middle layouts, the same way getReSubmitList2
        ' does.
        If source.IndexOf("align=center") <> -1 Then
            '取引中のみオークションリストの場合処理
            Do While source.IndexOf("<TR bgColor=#ffff") <> -1 Or source.IndexOf("<TR bgColor=#e2ff") <> -1
                ' Nine slots, one more than the closed lists. Slot 7 starts as a dash, and
                ' getDetailData3 later overwrites slots 7 and 8 with counts from the detail page.
                ReDim AuctionInfo(8)
                ' MenuItem5_Click appends slot 0 to the detail page address, so this first
                ' centered cell has to yield the auction id.
                AuctionInfo(0) = StringControl.GetBetween2(source, "<TD align=center>", "</TD>") '選択
                StringControl.DeleteHead2(source, "<A href")
                AuctionInfo(1) = StringControl.GetBetween2(source, """>", "</A>") '名前
                AuctionInfo(2) = StringControl.GetBetween2(source, "<TD noWrap align=right><B>", "</B></TD>") '開始値段
                ' The two centered cells skipped here come before the watch count cell.
                StringControl.DeleteHead2(source, "<TD noWrap align=center>")
                StringControl.DeleteHead2(source, "<TD noWrap align=center>")
                ' The watch count (column ウォッチ) is stored in slot 8 but is read before the bid
                ' count in slot 3, because that is its position in the row.
                AuctionInfo(8) = StringControl.GetBetween2(source, "<TD noWrap align=center>", "</TD>") '入札数
                ' When the value is wrapped in a tag, only the text between the first quote-close
                ' and the next tag is kept.
                If AuctionInfo(8).IndexOf(">") <> -1 Then
                    AuctionInfo(8) = StringControl.GetBetween(AuctionInfo(8), """>", "<")
                End If
                ' A dash in the watch cell is stored as "0", so the column keeps a number.
                If AuctionInfo(8) = "‐" Then  '；元のコードが加工されていてかつ"  ‐ "という文字でマッチングすると（でもなぜか通った）入札数が消える
                    AuctionInfo(8) = "0"
                End If
                AuctionInfo(3) = StringControl.GetBetween2(source, "<TD noWrap align=center>", "</TD>") '即決値段
                ' Uses the same unwrapping as the count above, for the buy-now cell.
                If AuctionInfo(3).IndexOf(">") <> -1 Then
                    AuctionInfo(3) = StringControl.GetBetween(AuctionInfo(3), """>", "<")
                End If
                AuctionInfo(4) = StringControl.GetBetween2(source, "<TD noWrap align=center>", "</TD>") 'ステータス
                If AuctionInfo(4).IndexOf("<A href") <> -1 Then
                    AuctionInfo(4) = StringControl.GetBetween(AuctionInfo(4), """>", "</A>")
                End If
                ' Reads from the right-aligned cell up to the next link. If tags remain and there
                ' is no <B>, the value is cut between the first > and the last <, so <font
                ' color=red>900</font> gives 900. A bold value keeps everything after <B>, so
                ' <B>1,500 gives 1,500.
                AuctionInfo(5) = StringControl.GetBetween2(source, "<TD noWrap align=right>", "<A") '現在値段
                If AuctionInfo(5).IndexOf(">") <> -1 Then
                    If AuctionInfo(5).IndexOf("<B>") = -1 Then
                        AuctionInfo(5) = AuctionInfo(5).Substring(AuctionInfo(5).IndexOf(">") + 1)
                        AuctionInfo(5) = AuctionInfo(5).Substring(0, AuctionInfo(5).LastIndexOf("<"))
                    Else
                        AuctionInfo(5) = AuctionInfo(5).Substring(AuctionInfo(5).IndexOf("<B>") + 3)
                    End If
                End If
                ' Slot 6 is the text that follows the bracketed pageinfo link prefix, up to the
                ' first dot.
                AuctionInfo(6) = StringControl.GetBetween2(source, "[<A href=""http://pageinfo", ".") 'g-code
                AuctionInfo(7) = "-"

                Me.ListView4.Items.Add(New ListViewItem(AuctionInfo))

                SW = False
            Loop
        Else
            'その他オークションリストの場合処理。<B>タグ欠落不具合を修正！
            Do While source.IndexOf("<TR bgColor=#ffff") <> -1 Or source.IndexOf("<TR bgColor=#e2ff") <> -1
                ReDim AuctionInfo(8)
                AuctionInfo(0) = StringControl.GetBetween2(source, "<TD align=middle>", "</TD>") '選択
                StringControl.DeleteHead2(source, "<A href")
                AuctionInfo(1) = StringControl.GetBetween2(source, """>", "</A>") '名前
                AuctionInfo(2) = StringControl.GetBetween2(source, "<TD noWrap align=right><B>", "</B></TD>") '開始値段
                StringControl.DeleteHead2(source, "<TD noWrap align=middle>")
                StringControl.DeleteHead2(source, "<TD noWrap align=middle>")
                AuctionInfo(8) = StringControl.GetBetween2(source, "<TD noWrap align=middle>", "</TD>") '入札数
                If AuctionInfo(8).IndexOf(">") <> -1 Then
                    AuctionInfo(8) = StringControl.GetBetween(AuctionInfo(8), """>", "<")
                End If
                If AuctionInfo(8) = "‐" Then  '；元のコードが加工されていてかつ"  ‐ "という文字でマッチングすると（でもなぜか通った）入札数が消える
                    AuctionInfo(8) = "0"
                End If
                AuctionInfo(3) = StringControl.GetBetween2(source, "<TD noWrap align=middle>", "</TD>") '即決値段
                If AuctionInfo(3).IndexOf(">") <> -1 Then
                    AuctionInfo(3) = StringControl.GetBetween(AuctionInfo(3), """>", "<")
                End If
                AuctionInfo(4) = StringControl.GetBetween2(source, "<TD noWrap align=middle>", "</TD>") 'ステータス
                If AuctionInfo(4).IndexOf("<A href") <> -1 Then
                    AuctionInfo(4) = StringControl.GetBetween(AuctionInfo(4), """>", "</A>")
                End If
                AuctionInfo(5) = StringControl.GetBetween2(source, "<TD noWrap align=right>", "<A") '現在値段
                If AuctionInfo(5).IndexOf(">") <> -1 Then
                    If AuctionInfo(5).IndexOf("<B>") = -1 Then
                        AuctionInfo(5) = AuctionInfo(5).Substring(AuctionInfo(5).IndexOf(">") + 1)
                        AuctionInfo(5) = AuctionInfo(5).Substring(0, AuctionInfo(5).LastIndexOf("<"))
                    Else
                        AuctionInfo(5) = AuctionInfo(5).Substring(AuctionInfo(5).IndexOf("<B>") + 3)
                    End If
                End If
                AuctionInfo(6) = StringControl.GetBetween2(source, "[<A href=""http://pageinfo", ".") 'g-code
                AuctionInfo(7) = "-"

                Me.ListView4.Items.Add(New ListViewItem(AuctionInfo))

                SW = False
            Loop
        End If

        ' Tree node 3 is selected alongside showing ListView4.
        Me.TreeView1.SelectedNode = Me.TreeView1.Nodes.Item(3)

        '一覧表示
        setListViewVisible(4)

        '次ページがある場合、次ページを取得する
        If SW = False Then
            ' Paging continues until a page without any rows of the two recognised colours comes
            ' back.
            CurrentPage += 1
            Me.AxWebBrowser1.Navigate("http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling&apg=" + CurrentPage.ToString)
        End If

    End Sub

    '各リストのアクセス数とウォッチリスト数の取得----------------------------------------
    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        ' The closed list is used when ListView2 is visible. In every other case ListView3 is
        ' used, even when ListView4 is showing, and the view is switched to it before the run.
        If Me.ListView2.Visible = True Then
            '終了オークションの場合
            If Me.ListView2.Items.Count > 0 Then
                ' Images are turned off for the whole run and turned back on only where a detail
                ' step stops.
                BrowserWrapper.ImageOff()
                Me.BrowserFlag = "getDetailData1"
                ' CurrentPage is reused as the row index, starting at 0, and SubItems(0) of that
                ' row supplies the auction id in the address. An empty list starts nothing.
                Me.CurrentPage = 0
                Me.AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" + Me.ListView2.Items(Me.CurrentPage).SubItems(0).Text)
            End If
        Else
            '落札者なしオークションの場合
            If Me.ListView3.Items.Count > 0 Then
                setListViewVisible(3)
                BrowserWrapper.ImageOff()
                Me.BrowserFlag = "getDetailData2"
                Me.CurrentPage = 0
                Me.AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" + Me.ListView3.Items(Me.CurrentPage).SubItems(0).Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the access and watch counts for row CurrentPage of ListView2 from its detail page,
    ''' then requests the next row's page or ends the run.
    ''' </summary>
    Private Sub getDetailData1(ByVal source As String)
        Dim AcessCount As Integer
        Dim WatchCount As Integer

        ' Each count is found by skipping to its header cell and reading the value cell after it,
        ' so the access total must appear before the watch count in the page. CInt raises an
        ' exception if the cell text is not numeric.
        StringControl.DeleteHead2(source, "<TH vAlign=top>アクセス総数</TH>")
        AcessCount = CInt(StringControl.GetBetween2(source, "<TD>： ", "</TD>"))
        StringControl.DeleteHead2(source, "<TH vAlign=top>ウォッチリストに追加された数</TH>")
        WatchCount = CInt(StringControl.GetBetween2(source, "<TD>： ", "</TD>"))

        ' SubItems 6 and 7 are the dash placeholders set when getReSubmitList1 parsed the row.
        Me.ListView2.Items.Item(Me.CurrentPage).SubItems(6).Text = AcessCount.ToString
        Me.ListView2.Items.Item(Me.CurrentPage).SubItems(7).Text = WatchCount.ToString

        Me.CurrentPage += 1
        ' Moving past the last row ends the run. For example, with 4 rows, CurrentPage becomes 4
        ' after index 3, BrowserFlag is cleared and images come back on.
        If Me.CurrentPage < Me.ListView2.Items.Count Then
            ' The check runs after the increment, and only when another item remains. Indices 0
            ' through 9 are filled before the stop. A list of exactly 10 items finishes without
            ' the message.
            If Edition = False And Me.CurrentPage >= 10 Then
                System.Windows.Forms.MessageBox.Show("無料版では終了したオークションのアクセス数の取得が10件に制限されます。")
                Me.BrowserFlag = ""
                BrowserWrapper.ImageOn()
            Else
                BrowserWrapper.ImageOff()
                Me.AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" + Me.ListView2.Items.Item(Me.CurrentPage).SubItems(0).Text)
            End If
        Else
            Me.BrowserFlag = ""
            BrowserWrapper.ImageOn()
        End If

        System.GC.Collect()

    End Sub

    ''' <summary>
    ''' Works like getDetailData1 but reads from and writes to ListView3, whose rows came from
    ''' getReSubmitList2.
    ''' </summary>
    Private Sub getDetailData2(ByVal source As String)
        Dim AcessCount As Integer
        Dim WatchCount As Integer

        StringControl.DeleteHead2(source, "<TH vAlign=top>アクセス総数</TH>")
        AcessCount = CInt(StringControl.GetBetween2(source, "<TD>： ", "</TD>"))
        StringControl.DeleteHead2(source, "<TH vAlign=top>ウォッチリストに追加された数</TH>")
        WatchCount = CInt(StringControl.GetBetween2(source, "<TD>： ", "</TD>"))

        Me.ListView3.Items.Item(Me.CurrentPage).SubItems(6).Text = AcessCount.ToString
        Me.ListView3.Items.Item(Me.CurrentPage).SubItems(7).Text = WatchCount.ToString

        Me.CurrentPage += 1
        If Me.CurrentPage < Me.ListView3.Items.Count Then '次のアイテムがある場合
            ' With Edition False, the run stops once CurrentPage reaches 10 while rows remain. A
            ' 25-row list gets indices 0 to 9 filled, and the message replaces the eleventh
            ' request.
            If Edition = False And Me.CurrentPage >= 10 Then
                System.Windows.Forms.MessageBox.Show("無料版では終了したオークションのアクセス数の取得が10件に制限されます。")
                Me.BrowserFlag = ""
                BrowserWrapper.ImageOn()
            Else
                BrowserWrapper.ImageOff()
                Me.AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" + Me.ListView3.Items.Item(Me.CurrentPage).SubItems(0).Text)
            End If
        Else
            Me.BrowserFlag = ""
            BrowserWrapper.ImageOn()
        End If

        System.GC.Collect()

    End Sub

    ''' <summary>
    ''' Starts the detail run over ListView4 at row 0; with an empty list nothing is requested.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        If Me.ListView4.Items.Count > 0 Then '出品中のオークション数が存在する場合
            BrowserWrapper.ImageOff()
            Me.BrowserFlag = "getDetailData3"
            Me.CurrentPage = 0
            Me.AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" + Me.ListView4.Items(Me.CurrentPage).SubItems(0).Text)
        End If

    End Sub

    ''' <summary>
    ''' Works like getDetailData1 for ListView4, but writes into SubItems 7 and 8, replacing the
    ''' dash and the count that getSellingList stored in slot 8.
    ''' </summary>
    Private Sub getDetailData3(ByVal source As String)
        Dim AcessCount As Integer
        Dim WatchCount As Integer

        StringControl.DeleteHead2(source, "<TH vAlign=top>アクセス総数</TH>")
        AcessCount = CInt(StringControl.GetBetween2(source, "<TD>： ", "</TD>"))
        StringControl.DeleteHead2(source, "<TH vAlign=top>ウォッチリストに追加された数</TH>")
        WatchCount = CInt(StringControl.GetBetween2(source, "<TD>： ", "</TD>"))

        Me.ListView4.Items.Item(Me.CurrentPage).SubItems(7).Text = AcessCount.ToString
        Me.ListView4.Items.Item(Me.CurrentPage).SubItems(8).Text = WatchCount.ToString

        Me.CurrentPage += 1
        If Me.CurrentPage < Me.ListView4.Items.Count Then '次のアイテムがある場合
            ' The same 10-row cap applies, with a message naming the listed auctions instead of
            ' the closed ones.
            If Edition = False And Me.CurrentPage >= 10 Then
                System.Windows.Forms.MessageBox.Show("無料版では出品中オークションのアクセス数の取得が10件に制限されます。")
                Me.BrowserFlag = ""
                BrowserWrapper.ImageOn()
            Else
                BrowserWrapper.ImageOff()
                Me.AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" + Me.ListView4.Items.Item(Me.CurrentPage).SubItems(0).Text)
            End If
        Else
            Me.BrowserFlag = ""
            BrowserWrapper.ImageOn()
        End If

        System.GC.Collect()

    End Sub

    '全選択--------------------------------------------------------
    Private Sub SelectAllFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only selection is set. The action menus read CheckedItems, so selecting rows alone does
        ' not choose them for submission.
        Dim item As ListViewItem
        For Each item In Me.ListView1.Items
            item.Selected = True
        Next
    End Sub

    '全チェック----------------------------------------------------
    Private Sub MenuItem33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        Dim item As ListViewItem
        ' Checking every row of ListView1 makes all of them count for MenuItem15_Click.
        For Each item In Me.ListView1.Items
            item.Checked = True
        Next
    End Sub

    '選択解除（セレクトとチェック）------------------------------------------
    Private Sub MenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        Dim item As ListViewItem
        ' Clears both selection and check marks, so the status count of checked rows drops to zero
        ' after the next view switch.
        For Each item In Me.ListView1.Items
            item.Selected = False
            item.Checked = False
        Next
    End Sub

    'セレクト全選択-----------------------------------------------
    Private Sub SelectAllEnded_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item1 As ListViewItem
        Dim item2 As ListViewItem

        ' Targets ListView2 when it is visible and ListView3 otherwise, matching the choice made
        ' in MenuItem41_Click and MenuItem23_Click.
        If Me.ListView2.Visible = True Then
            '終了オークションの場合
            For Each item1 In Me.ListView2.Items
                item1.Selected = True
            Next
        Else
            '落札者なしオークションの場合
            For Each item2 In Me.ListView3.Items
                item2.Selected = True
            Next
        End If

    End Sub

    'チェック全選択-----------------------------------------------
    Private Sub MenuItem31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        Dim item1 As ListViewItem
        Dim item2 As ListViewItem

        ' Uses the same visibility rule; checked rows here are what the relist dialog receives.
        If Me.ListView2.Visible = True Then
            '終了オークションの場合
            For Each item1 In Me.ListView2.Items
                item1.Checked = True
            Next
        Else
            '落札者なしオークションの場合
            For Each item2 In Me.ListView3.Items
                item2.Checked = True
            Next
        End If
    End Sub

    '全て解除-----------------------------------------------
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Dim item1 As ListViewItem
        Dim item2 As ListViewItem

        ' Uses the same visibility rule and clears both selection and checks on the chosen list.
        If Me.ListView2.Visible = True Then
            '終了オークションの場合
            For Each item1 In Me.ListView2.Items
                item1.Selected = False
                item1.Checked = False
            Next
        Else
            '落札者なしオークションの場合
            For Each item2 In Me.ListView3.Items
                item2.Selected = False
                item2.Checked = False
            Next
        End If
    End Sub

    '全選択--------------------------------------------------------
    Private Sub SelectAllSelling_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As ListViewItem
        ' Selects ListView4 rows only; the listed-auction actions still read the check marks.
        For Each item In Me.ListView4.Items
            item.Selected = True
        Next
    End Sub

    '全チェック----------------------------------------------------
    Private Sub MenuItem32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        Dim item As ListViewItem
        ' Checked rows of ListView4 are the ones the feature, edit, cancel and early-close
        ' handlers require.
        For Each item In Me.ListView4.Items
            item.Checked = True
        Next
    End Sub

    '選択解除（セレクトとチェック）------------------------------------------
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Dim item As ListViewItem
        For Each item In Me.ListView4.Items
            item.Selected = False
            item.Checked = False
        Next
    End Sub

    '一覧表示切り替え---------------------------------------------
    Private Sub setListViewVisible(ByVal index As Integer)
        ' All six action menus are disabled first, so each branch below re-enables only the ones
        ' for the list it shows. An index outside 1 to 4 leaves every menu disabled and the views
        ' unchanged.
        changeMenuDisable()

        If index = 1 Then
            Me.ListView1.Visible = True
            Me.ListView2.Visible = False
            Me.ListView3.Visible = False
            Me.ListView4.Visible = False
            MenuItem15.Enabled = True
            ' The status shows checked rows over total rows. For example, 3 checked of 12 gives
            ' 選択しているオークション：3/12個.
            Me.StatusBarPanel1.Text = "選択しているオークション：" + Me.ListView1.CheckedItems.Count.ToString + "/" + Me.ListView1.Items.Count.ToString + "個"
            Me.StatusBarPanel3.Text = "一括出品データビュー"
        ElseIf index = 2 Then
            ' ListView2 and ListView3 share MenuItem16, the relist menu, since MenuItem23_Click
            ' serves whichever of them is visible.
            MenuItem16.Enabled = True
            Me.ListView1.Visible = False
            Me.ListView2.Visible = True
            Me.ListView3.Visible = False
            Me.ListView4.Visible = False
            Me.StatusBarPanel1.Text = "選択しているオークション：" + Me.ListView2.CheckedItems.Count.ToString + "/" + Me.ListView2.Items.Count.ToString + "個"
            Me.StatusBarPanel3.Text = "終了オークションビュー"
        ElseIf index = 3 Then
            MenuItem16.Enabled = True
            Me.ListView1.Visible = False
            Me.ListView2.Visible = False
            Me.ListView3.Visible = True
            Me.ListView4.Visible = False
            Me.StatusBarPanel1.Text = "選択しているオークション：" + Me.ListView3.CheckedItems.Count.ToString + "/" + Me.ListView3.Items.Count.ToString + "個"
            Me.StatusBarPanel3.Text = "落札者なしオークションビュー"
        ElseIf index = 4 Then
            ' The four menus enabled here are the ones handled by the feature, edit, cancel and
            ' early-close handlers, all of which act on ListView4.
            MenuItem18.Enabled = True
            MenuItem19.Enabled = True
            MenuItem20.Enabled = True
            MenuItem21.Enabled = True
            Me.ListView1.Visible = False
            Me.ListView2.Visible = False
            Me.ListView3.Visible = False
            Me.ListView4.Visible = True
            Me.StatusBarPanel1.Text = "選択しているオークション：" + Me.ListView4.CheckedItems.Count.ToString + "/" + Me.ListView4.Items.Count.ToString + "個"
            Me.StatusBarPanel3.Text = "出品中オークションビュー"
        End If
    End Sub

    '各種メニューの使用不可-----------------------------------------
    Private Function changeMenuDisable()
        ' These are the only menus setListViewVisible turns back on, so a menu left out here would
        ' stay enabled across view switches.
        MenuItem15.Enabled = False
        MenuItem16.Enabled = False
        MenuItem18.Enabled = False
        MenuItem19.Enabled = False
        MenuItem20.Enabled = False
        MenuItem21.Enabled = False
    End Function

    '出品----------------------------------------------------------
    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click, MenuItem38.Click
        ' With nothing checked, a prompt appears and ListView1 is brought forward so rows can be
        ' checked. Otherwise the modal dialog receives the form itself and is disposed when it
        ' closes.
        If Me.ListView1.CheckedItems.Count = 0 Then
            MessageBox.Show("出品するオークションを選択して下さい。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            setListViewVisible(1)
            Exit Sub
        Else
            Using SubmitAuction As New SubmitAuction(Me)
                SubmitAuction.ShowDialog()
            End Using
        End If
        System.GC.Collect()
    End Sub

    '再出品--------------------------------------------------------
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click, MenuItem16.Click
        ' The relist dialog receives whichever closed list is visible, ListView2 or else
        ' ListView3.
        If Me.ListView2.Visible = True Then
            If Me.ListView2.CheckedItems.Count = 0 Then
                MessageBox.Show("再出品するオークションを選択して下さい。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                setListViewVisible(2)
                Exit Sub
            Else
                Using reSubmitAuction As New ReSubmitAuction(Me.ListView2, "", Me.FormsInfo, Me.Edition)
                    reSubmitAuction.ShowDialog()
                End Using
            End If
        Else
            If Me.ListView3.CheckedItems.Count = 0 Then
                MessageBox.Show("再出品するオークションを選択して下さい。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                setListViewVisible(3)
                Exit Sub
            Else
                ' The second argument is the label passed for rows from the no-winner list; the
                ' ListView2 call passes an empty string there.
                Using reSubmitAuction As New ReSubmitAuction(Me.ListView3, "（落札者なし）", Me.FormsInfo, Me.Edition)
                    reSubmitAuction.ShowDialog()
                End Using
            End If
        End If

        System.GC.Collect()
    End Sub

    '注目させる----------------------------------------------------
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click, MenuItem18.Click
        ' The feature, edit, cancel and early-close handlers share this shape. Each requires
        ' checked rows in ListView4, otherwise it prompts and switches to that list, then passes
        ' the list and FormsInfo to a modal dialog that Using disposes on close.
        If Me.ListView4.CheckedItems.Count = 0 Then
            MessageBox.Show("注目させるオークションを選択して下さい。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            setListViewVisible(4)
            Exit Sub
        Else
            Using FeatureAuction As New FeatureAuction(Me.ListView4, Me.FormsInfo)
                FeatureAuction.ShowDialog()
            End Using
        End If

        System.GC.Collect()
    End Sub

    '編集----------------------------------------------------------
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click, MenuItem19.Click
        If Me.ListView4.CheckedItems.Count = 0 Then
            MessageBox.Show("編集するオークションを選択して下さい。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            setListViewVisible(4)
            Exit Sub
        Else
            Using UpdateAuction As New UpdateAuction(Me.ListView4, Me.FormsInfo)
                UpdateAuction.ShowDialog()
            End Using
        End If
        System.GC.Collect()
    End Sub

    '取り消し------------------------------------------------------
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click, MenuItem20.Click
        If Me.ListView4.CheckedItems.Count = 0 Then
            MessageBox.Show("取り消しするオークションを選択して下さい。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            setListViewVisible(4)
            Exit Sub
        Else
            Using CancelAuction As New CancelAuction(Me.ListView4, Me.FormsInfo)
                CancelAuction.ShowDialog()
            End Using
        End If
        System.GC.Collect()
    End Sub

    '早期終了------------------------------------------------------
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click, MenuItem21.Click
        If Me.ListView4.CheckedItems.Count = 0 Then
            MessageBox.Show("早期終了するオークションを選択して下さい。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            setListViewVisible(4)
            Exit Sub
        Else
            Using CloseAuction As New CloseAuction(Me.ListView4, Me.FormsInfo)
                CloseAuction.ShowDialog()
            End Using
        End If
        System.GC.Collect()
    End Sub

End Class
