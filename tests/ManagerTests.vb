' The manager's jobs that need no site: the start, the folder tree and listing list, preview and
' delete, keyword selection, the tools and the layouts it keeps; then the rules they rest on.
Imports System.Drawing
Imports AuctionMagicManager

Public Class ManagerTests
    ''' <summary>
    ''' Every test starts with a reset harness, renewed data and the account setting. The listing
    ''' files, layouts and folders seen are therefore the ones the test itself writes.
    ''' </summary>
    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
        Fixtures.WriteSetting("seller", "secret")
    End Sub

    ''' <summary>
    ''' Listing folders, setting.xml, FormsSetting.xml and Buffer.html all sit in this Data folder
    ''' of the install.
    ''' </summary>
    Private Shared ReadOnly Data As String = Path.Combine(Ui.Install, "Data")

    ' Writes Data\folder\title.amx as the editor saves a listing.
    Private Shared Sub WriteListing(ByVal folder As String, ByVal title As String, ByVal price As Integer, Optional ByVal picture As String = "")
        ' CreateDirectory does nothing when the folder exists, so several listings can share a
        ' folder.
        Directory.CreateDirectory(Path.Combine(Data, folder))
        ' These fields produce the preview's expected text. StartPrice becomes the price, and
        ' Duration 3 with isNewDuration and ClosingTime 22 is what the preview test reads back as
        ' its duration line. The description keeps its <br>. PicturePath has three slots, and only
        ' the first can be set.
        Dim sd As New SellingData With {.Title = title, .StartPrice = price, .Quantity = 1, .Duration = 3, .isNewDuration = True,
            .ClosingTime = 22, .CategoryCode = "2084005", .AutoBr = True, .Description = title & "の説明<br>二行目", .PicturePath = {picture, "", ""}}
        ' FileMode.Create overwrites an existing file with the same title.
        Using fs As New FileStream(Path.Combine(Data, folder, title & ".amx"), FileMode.Create)
            Call New Xml.Serialization.XmlSerializer(GetType(SellingData)).Serialize(fs, sd)
        End Using
    End Sub

    Private Shared Function Texts(ByVal lv As ListView, ByVal column As Integer) As String()
        ' Sorting makes the check independent of the list's row order, so callers compare against
        ' arrays already in sorted order.
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(column).Text).OrderBy(Function(s) s).ToArray()
    End Function

    Private Shared Function Node(ByVal form As MainForm, ByVal text As String) As TreeNode
        Dim tree As TreeView = CType(Ui.Get(form, "TreeView1"), TreeView)
        ' Only the children of the first root node are searched. FirstOrDefault gives Nothing when
        ' no folder has that text, which the folder-delete check relies on.
        Return tree.Nodes(0).Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text = text)
    End Function

    Private Shared Sub Show(ByVal form As MainForm, ByVal text As String)
        ' A name with no node sets SelectedNode to Nothing.
        CType(Ui.Get(form, "TreeView1"), TreeView).SelectedNode = Node(form, text)
    End Sub

    ' Clicks the OK button of the message box that another program shows on this display until it ends.
    Private Shared Function ClickOkUntilEnded(ByVal program As Process) As Boolean
        ' The loop runs at most 150 rounds of a search, a click and a 200 ms wait, so it gives up
        ' after about 30 seconds of waiting plus the searches.
        For i As Integer = 1 To 150
            ' xdotool prints the IDs of visible windows whose name is exactly OK, one per line.
            ' The output is read to the end before waiting for the search to exit.
            Dim find As Process = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ^OK$") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Only the first ID is used. With no window the output is empty and no click is made.
            Dim id As String = find.StandardOutput.ReadToEnd().Split(ChrW(10))(0).Trim()
            find.WaitForExit()
            ' The click lands 5 pixels in from the window's corner, and each click waits for
            ' xdotool to finish.
            If id <> "" Then Process.Start("xdotool", "mousemove --window " & id & " 5 5 click 1").WaitForExit()
            ' The function returns True as soon as the program has exited, and False once all
            ' rounds pass.
            If program.WaitForExit(200) Then Return True
        Next
        Return False
    End Function

    ' Signs in as the user does from the portal page the manager opens: through its ログイン link, which
    ' the manager's own page handler fills in from setting.xml.
    Private Shared Sub SignIn(ByVal form As MainForm)
        ' The pane is held as Object, so its members are reached by late binding.
        Dim pane As Object = Ui.Get(form, "AxWebBrowser1")
        ' This waits until the portal page has loaded before its document is touched.
        Assert.True(Ui.WaitFor(Function() CStr(pane.LocationURL).Contains("portal") AndAlso pane.Document IsNot Nothing))
        ' The link is found by position: the third A element, at index 2.
        pane.Document.getElementsByTagName("A")(2).click()
        ' Sign-in counts as done when the pane reaches the site's top page.
        Assert.True(Ui.WaitFor(Function() CStr(pane.LocationURL) = "http://auctions.yahoo.co.jp/jp/"))
    End Sub

    Private Shared Function Statuses(ByVal d As Form, ByVal column As Integer) As String()
        ' The status column differs by dialog: 7 in the listing dialog, 9 in the cancel and
        ' feature dialogs.
        Return CType(Ui.Get(d, "ListView"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(column).Text).ToArray()
    End Function

    <Fact>
    Public Sub BulkListingListsTheCheckedListingsWithAndWithoutAPictureAndStopsOnRequest()
        ' An 8 by 8 JPEG is enough to give one listing a real picture file.
        Dim picture As String = Path.Combine(Data, "pic.jpg")
        Using b As New Bitmap(8, 8)
            b.Save(picture, Imaging.ImageFormat.Jpeg)
        End Using
        WriteListing("本", "辞書", 500)
        WriteListing("本", "写真集", 1200, picture)
        Using site As New Site()
            Ui.Run(Sub()
                       Dim form As MainForm = Fixtures.OpenManager()
                       ' Bulk listing runs through the signed-in pane, so sign-in comes first.
                       SignIn(form)
                       Show(form, "本")
                       ' MenuItem33 checks every listing in the folder, as the folder test
                       ' confirms. MenuItem15 then opens the listing dialog for the checked ones.
                       Ui.Click(form, "MenuItem33")
                       Dim done As String() = Nothing, offRow As String() = Nothing
                       Ui.OnShown(Of SubmitAuction)(Sub(d)
                                                        ' The reserved start belongs to the licensed edition.
                                                        Assert.False(CType(Ui.Get(d, "GroupBox2"), Control).Enabled)
                                                        ' The second listing is moved up to go first.
                                                        CType(Ui.Get(d, "ListView"), ListView).Items(1).Selected = True
                                                        ' MenuItem4 moves the selected row up.
                                                        Ui.Click(d, "MenuItem4")
                                                        Ui.Click(d, "Start")
                                                        ' The wait's result is not asserted; the two
                                                        ' statuses checked after the click decide the test.
                                                        Ui.WaitFor(Function() Ui.Messages.Contains("一括出品処理が完了しました。"), 60000)
                                                        done = Statuses(d, 7)
                                                        offRow = Ui.OffRow(CType(Ui.Get(d, "ListView"), ListView))
                                                        d.Close()
                                                    End Sub)
                       ' The handler is set before this click because the click shows the dialog
                       ' and returns only once the handler has closed it.
                       Ui.Click(form, "MenuItem15")
                       Assert.Equal(New String() {"成功", "成功"}, done)
                       Assert.Empty(offRow)

                       ' With the final check the run waits on each preview until it is told to go on.
                       Ui.OnShown(Of SubmitAuction)(Sub(d)
                                                        CType(Ui.Get(d, "FinalCheck"), CheckBox).Checked = True
                                                        Ui.Click(d, "Start")
                                                        ' BrowserFlag being cleared means the run has
                                                        ' stopped at a preview. goNextSubmit lets it list
                                                        ' that one and stop at the next, where Cancel ends
                                                        ' the run.
                                                        Ui.WaitFor(Function() CStr(Ui.Get(d, "BrowserFlag")) = "", 60000)
                                                        Ui.Click(d, "goNextSubmit")
                                                        Ui.WaitFor(Function() CStr(Ui.Get(d, "BrowserFlag")) = "", 60000)
                                                        Ui.Click(d, "Cancel")
                                                        done = Statuses(d, 7)
                                                        d.Close()
                                                    End Sub)
                       Ui.Click(form, "MenuItem15")
                       ' The first row is listed and the row stopped by Cancel reads 強制ストップ.
                       Assert.Equal(New String() {"成功", "強制ストップ"}, done)

                       ' A listing file that can't be read is told of, and the dialog closes without a run.
                       File.WriteAllText(Path.Combine(Data, "本", "壊れた.amx"), "<SellingData>")
                       ' Moving to the all view and back makes the folder's listings be read
                       ' again, now including the broken file.
                       Show(form, "全てのオークション")
                       Show(form, "本")
                       Ui.Click(form, "MenuItem33")
                       Ui.Click(form, "MenuItem15")
                       ' The count in the message is 1, the single unreadable file.
                       Assert.Equal("データファイルの読み込み時にエラーが発生したため、1件の商品が取り込めませんでした。", Ui.Messages.Last())
                       form.Close()
                   End Sub)
            Dim pages As String() = {site.AuctionPage("x100000001"), site.AuctionPage("x100000002")}
            ' The first two auctions are the first run's listings, in either order. The one with a
            ' picture file has an IMG, and the other has none.
            Assert.Contains(pages, Function(p) p.Contains("<TITLE>辞書") AndAlso Not p.Contains("<IMG"))
            Assert.Contains(pages, Function(p) p.Contains("<TITLE>写真集") AndAlso p.Contains("<IMG"))
            ' x100000003 is the second run's only completed listing, so it must not be 写真集, the
            ' row that Cancel stopped.
            Assert.DoesNotContain("写真集", site.AuctionPage("x100000003"))
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub WithoutSettingsItSaysSoStartsTheEditorAndEnds()
        ' The manager is opened and closed once in process before its settings file is removed.
        Ui.Run(Sub() Fixtures.OpenManager().Close())
        File.Delete(Path.Combine(Data, "setting.xml"))
        ' The manager then runs as a separate mono process from the install folder, so that its
        ' exit can be watched.
        Dim manager As Process = Process.Start(New ProcessStartInfo("mono", "AuctionMagicManager.exe") With {.WorkingDirectory = Ui.Install, .UseShellExecute = False})
        Try
            ' ClickOkUntilEnded answers the message box. True means the process exited within the
            ' allowed rounds.
            Assert.True(ClickOkUntilEnded(manager))
            ' EndStarted for the editor must report more than zero, meaning the manager started it
            ' before ending.
            Assert.True(Ui.EndStarted("AuctionMagic.exe") > 0)
        Finally
            ' The Finally block ends a manager that is still running, so a failed check does not
            ' leave it on the display.
            If Not manager.HasExited Then manager.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub WindowAndDialogLayoutsAreKeptOnExitAndResetOnRequest()
        WriteListing("本", "辞書", 500)
        Dim width As Integer
        Ui.Run(Sub()
                   Dim form As MainForm = Fixtures.OpenManager()
                   form.Size = New Size(900, 650)
                   form.Location = New Point(30, 40)
                   ' ListView1 is the folder's listing list, and the width of its first column is
                   ' one of the kept values.
                   CType(Ui.Get(form, "ListView1"), ListView).Columns(0).Width = 300
                   Show(form, "本")
                   ' A checked row is needed for MenuItem15 to open the listing dialog.
                   CType(Ui.Get(form, "ListView1"), ListView).Items(0).Checked = True
                   Ui.OnShown(Of SubmitAuction)(Sub(d)
                                                    d.Size = New Size(800, 500)
                                                    CType(Ui.Get(d, "ListView"), ListView).Columns(0).Width = 250
                                                    d.Close()
                                                End Sub)
                   Ui.Click(form, "MenuItem15")
                   form.Close()
                   ' The dialog's size is in FormsSetting.xml once the main window has closed.
                   Assert.Equal(New Size(800, 500), Kept().SubmitSize)

                   form = Fixtures.OpenManager()
                   Assert.Equal(New Size(900, 650), form.Size)
                   Assert.Equal(New Point(30, 40), form.Location)
                   ' Reopening restores the main window's size, place and column width from that
                   ' file.
                   Assert.Equal(300, CType(Ui.Get(form, "ListView1"), ListView).Columns(0).Width)
                   Show(form, "本")
                   CType(Ui.Get(form, "ListView1"), ListView).Items(0).Checked = True
                   Ui.OnShown(Of SubmitAuction)(Sub(d)
                                                    ' The dialog's column width comes back as 250 the
                                                    ' next time it opens.
                                                    width = CType(Ui.Get(d, "ListView"), ListView).Columns(0).Width
                                                    d.Close()
                                                End Sub)
                   Ui.Click(form, "MenuItem15")
                   Assert.Equal(250, width)

                   ' The queued Yes answers the question MenuItem49 asks, and the file is deleted
                   ' at once.
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   Ui.Click(form, "MenuItem49")
                   Assert.False(File.Exists(Path.Combine(Data, "FormsSetting.xml")))
                   form.Close()
               End Sub)
        ' Closing after the reset writes the file again. The main window's size is kept, while the
        ' listing dialog's size is empty because the dialog was not opened after the reset.
        Assert.Equal(New Size(900, 650), Kept().MainSize)
        Assert.Equal(Size.Empty, Kept().SubmitSize)
        Assert.Empty(Ui.Errors)
    End Sub

    Private Shared Function Kept() As FormsInfo
        ' FileMode.Open throws when the file is missing, so Kept also fails the test if nothing
        ' was saved.
        Using fs As New FileStream(Path.Combine(Data, "FormsSetting.xml"), FileMode.Open)
            Return CType(New Xml.Serialization.XmlSerializer(GetType(FormsInfo)).Deserialize(fs), FormsInfo)
        End Using
    End Function

    <Fact>
    Public Sub FolderTreeListsChecksAndCountsRefreshesAndDeletesAFolder()
        WriteListing("本", "辞書", 500)
        WriteListing("本", "写真集", 1200)
        WriteListing("衣類", "セーター", 800)
        Ui.Run(Sub()
                   Dim form As MainForm = Fixtures.OpenManager()
                   Dim lv As ListView = CType(Ui.Get(form, "ListView1"), ListView)
                   Dim count As StatusBarPanel = CType(Ui.Get(form, "StatusBarPanel1"), StatusBarPanel)
                   Show(form, "全てのオークション")
                   ' The all-auctions node lists the listings of every folder, three here.
                   Assert.Equal(New String() {"セーター", "写真集", "辞書"}, Texts(lv, 0))
                   Ui.Click(form, "MenuItem33")
                   Assert.Equal(3, lv.CheckedItems.Count)
                   ' The status bar shows checked over total: 3/3 after MenuItem33.
                   Assert.Equal("選択しているオークション：3/3個", count.Text)
                   ' MenuItem34 unchecks every row.
                   Ui.Click(form, "MenuItem34")
                   Assert.Equal(0, lv.CheckedItems.Count)
                   lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "辞書").Checked = True
                   ' Checking a row by hand updates the count too, giving 1/3.
                   Assert.Equal("選択しているオークション：1/3個", count.Text)

                   Show(form, "本")
                   Assert.Equal(New String() {"写真集", "辞書"}, Texts(lv, 0))
                   ' The check on 辞書 survives the change of folder view.
                   Assert.Equal("辞書", lv.CheckedItems(0).Text)

                   Directory.CreateDirectory(Path.Combine(Data, "処分"))
                   ' The folder is made on disk first, and MenuItem2 reloads the tree so that it
                   ' gets a node.
                   Ui.Click(form, "MenuItem2")
                   Show(form, "処分")
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   ' After the queued Yes, MenuItem46 deletes the selected folder. Both the folder
                   ' on disk and its node must be gone.
                   Ui.Click(form, "MenuItem46")
                   Assert.False(Directory.Exists(Path.Combine(Data, "処分")))
                   Assert.Null(Node(form, "処分"))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub PreviewWritesTheListingPageAndDeleteRemovesTheFile()
        WriteListing("本", "辞書", 500)
        WriteListing("本", "写真集", 1200)
        Ui.Run(Sub()
                   Dim form As MainForm = Fixtures.OpenManager()
                   Dim lv As ListView = CType(Ui.Get(form, "ListView1"), ListView)
                   Show(form, "本")
                   lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "辞書").Selected = True
                   Ui.Click(form, "MenuItem39")
                   ' Buffer.html is written in Shift_JIS, so it is read with that encoding.
                   Dim html As String = File.ReadAllText(Path.Combine(Data, "Buffer.html"), System.Text.Encoding.GetEncoding("Shift_JIS"))
                   Assert.Contains("<td class=""val"">辞書</td>", html)
                   Assert.Contains("<td class=""val"">500円</td>", html)
                   ' This line comes from Duration 3, isNewDuration and ClosingTime 22 set by
                   ' WriteListing.
                   Assert.Contains("約4日間 22時台に終了 0回転", html)
                   Assert.Contains("辞書の説明<br>二行目", html)

                   Ui.Answers.Enqueue(DialogResult.Yes)
                   Ui.Click(form, "MenuItem3")
                   ' The question names the count of selected listings, 1 here.
                   Assert.Equal("1件の商品を本当に削除しますか？", Ui.Messages.Last())
                   Assert.False(File.Exists(Path.Combine(Data, "本", "辞書.amx")))
                   ' The deleted listing's row leaves the list as well.
                   Assert.Equal(New String() {"写真集"}, Texts(lv, 0))

                   ' A listing file that can't be read is told of.
                   File.WriteAllText(Path.Combine(Data, "本", "写真集.amx"), "<SellingData>")
                   ' The remaining row is selected again after its file has been overwritten with
                   ' broken XML.
                   lv.Items(0).Selected = True
                   Ui.Click(form, "MenuItem39")
                   Assert.Equal("データファイルの読み込み時にエラーが発生しました。", Ui.Messages.Last())
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub KeywordSelectionChecksTitlesHoldingEveryWordAndAsksForOne()
        Ui.Run(Sub()
                   Dim form As MainForm = Fixtures.OpenManager()
                   Dim lv As ListView = CType(Ui.Get(form, "ListView4"), ListView)
                   For Each title As String In {"青いシャツ M", "赤いシャツ", "青い帽子"}
                       ' The rows are added straight to the selling list; only the title cell
                       ' matters to the search.
                       lv.Items.Add(New ListViewItem(New String() {"x1", title, "100 円", "-", "-", "1 日", "1", "-", "0"}))
                   Next
                   ' Row 1 is checked beforehand, so the result shows whether a search clears
                   ' earlier checks.
                   lv.Items(1).Checked = True
                   Ui.OnShown(Of SearchForm)(Sub(f)
                                                 ' The first click, with an empty box, must only ask
                                                 ' for a keyword.
                                                 Ui.Click(f, "SearchButton")
                                                 ' Words are split at the full-width space. 青いシャツ M
                                                 ' holds both シャツ and 青い, 赤いシャツ lacks 青い, and 青い帽子
                                                 ' lacks シャツ, so only row 0 ends up checked.
                                                 CType(Ui.Get(f, "SearchKeyword"), TextBox).Text = "シャツ　青い"
                                                 Ui.Click(f, "SearchButton")
                                             End Sub)
                   Ui.Click(form, "MenuItem50")
                   ' The last message is still the prompt from the first click, so the successful
                   ' search adds no message.
                   Assert.Equal("検索するキーワードを入力してください。", Ui.Messages.Last())
                   Assert.Equal(New Boolean() {True, False, False}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Checked).ToArray())
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub ToolsStartTheEditorAndRegistrationToolAndCsvImportReloadsTheFolders()
        Try
            Ui.Run(Sub()
                       Dim form As MainForm = Fixtures.OpenManager()
                       Ui.Click(form, "MenuItem47")
                       ' MenuItem47 and MenuItem45 start the editor and the registration tool. The
                       ' Finally block checks that both were started even when a later step fails.
                       Ui.Click(form, "MenuItem45")
                       Directory.CreateDirectory(Path.Combine(Data, "取込"))
                       ' The tree is reloaded on the window's own thread, whatever thread sees the converter end.
                       Dim tree As TreeView = CType(Ui.Get(form, "TreeView1"), TreeView), offThread As Boolean = False
                       Show(form, "全てのオークション")
                       ' OrElse keeps offThread True once any AfterSelect has run off the window's
                       ' thread.
                       AddHandler tree.AfterSelect, Sub(s, e) offThread = offThread OrElse tree.InvokeRequired
                       ' MenuItem7 runs the CSV import. When the converter ends, the tree is
                       ' reloaded and the 取込 folder made above gets a node.
                       Ui.Click(form, "MenuItem7")
                       Assert.True(Ui.WaitFor(Function() Node(form, "取込") IsNot Nothing))
                       Assert.False(offThread)
                       form.Close()
                   End Sub)
        Finally
            ' These checks sit in Finally so they run whatever happened in the UI part.
            Assert.True(Ui.EndStarted("AuctionMagic.exe") > 0)
            Assert.True(Ui.EndStarted("Regist.exe") > 0)
        End Try
        Assert.Empty(Ui.Errors)
    End Sub

    ' Adds checked rows to the selling list as its fetch fills them: ID, title, price, bids, top bidder,
    ' time left, server, access, watch.
    Private Shared Function Selling(ByVal form As MainForm, ByVal ParamArray bids As String()) As ListView
        Dim lv As ListView = CType(Ui.Get(form, "ListView4"), ListView)
        For i As Integer = 1 To bids.Length
            ' Row i gets the ID x1 followed by i in eight digits, matching SiteData's IDs; for
            ' example, i = 2 gives x100000002. Each row is checked so that the dialogs take it.
            lv.Items.Add(New ListViewItem(New String() {"x1" & i.ToString("D8"), "品" & i, "1,000 円", bids(i - 1), "-", "2 日", "3", "-", "0"})).Checked = True
        Next
        ' Nodes(3), the fourth top-level node, is selected with ListView4 filled.
        CType(Ui.Get(form, "TreeView1"), TreeView).SelectedNode = CType(Ui.Get(form, "TreeView1"), TreeView).Nodes(3)
        Return lv
    End Function

    Private Shared Function SiteData(ByVal count As Integer) As String
        ' Every auction has access=5 and watch=2, so one view shows as 6.
        Return String.Concat(Enumerable.Range(1, count).Select(Function(i) String.Format("auction{1}id=x1{0:D8}{1}seller=seller{1}title=品{0}{1}start=1000{1}access=5{1}watch=2" & vbLf, i, vbTab)))
    End Function

    <Fact>
    Public Sub OpenShowsTheAuctionPageInThePane()
        Using New Site(SiteData(2))
            Ui.Run(Sub()
                       Dim form As MainForm = Fixtures.OpenManager()
                       ' Row 1 is x100000002, and MenuItem27 opens that auction's page in the
                       ' pane.
                       Selling(form, "-", "-").Items(1).Selected = True
                       Ui.Click(form, "MenuItem27")
                       Dim pane As Object = Ui.Get(form, "AxWebBrowser1")
                       ' Both the URL ending and the page text 品2 must match before the wait ends.
                       Assert.True(Ui.WaitFor(Function() CStr(pane.LocationURL).EndsWith("/x100000002") AndAlso CStr(pane.Document.body.innerText).Contains("品2")))
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub FreeEditionFetchesTheCountsOfTenAuctionsAndSaysSo()
        Using New Site(SiteData(12))
            Ui.Run(Sub()
                       Dim form As MainForm = Fixtures.OpenManager()
                       ' Twelve rows face twelve site auctions, two more than the count this test
                       ' expects to be fetched.
                       Dim lv As ListView = Selling(form, Enumerable.Repeat("-", 12).ToArray())
                       Ui.Click(form, "MenuItem5")
                       Assert.True(Ui.WaitFor(Function() CStr(Ui.Get(form, "BrowserFlag")) = "", 60000))
                       Assert.Equal("無料版では出品中オークションのアクセス数の取得が10件に制限されます。", Ui.Messages.Last())
                       ' Worked numbers: the first ten rows read 6, which is 5 plus the view, and
                       ' the last two keep "-". The counts therefore stop after ten rows in list
                       ' order.
                       Assert.Equal(Enumerable.Repeat("6", 10).Concat({"-", "-"}), lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(7).Text))
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' An auction that ended since the list was fetched can't be cancelled: its row fails and the run goes on.
    <Fact>
    Public Sub CancelMarksAnAuctionThatEndedMeanwhileAsFailedAndFinishes()
        Dim done As String() = Nothing
        ' Replace adds state=ended after the first ID only, so x100000001 has ended on the site
        ' while the list still shows it open.
        Using New Site(SiteData(2).Replace("id=x100000001", "id=x100000001" & vbTab & "state=ended"))
            Ui.Run(Sub()
                       Dim form As MainForm = Fixtures.OpenManager()
                       ' Cancelling runs through the signed-in pane, so sign-in comes first.
                       SignIn(form)
                       Selling(form, "-", "-")
                       Ui.OnShown(Of CancelAuction)(Sub(d)
                                                        Ui.Click(d, "Start")
                                                        Ui.WaitFor(Function() Ui.Messages.Contains("一括取り消し処理が完了しました。"), 60000)
                                                        ' Column 9 holds each row's status in this dialog.
                                                        done = Statuses(d, 9)
                                                        d.Close()
                                                    End Sub)
                       Ui.Click(form, "MenuItem11")
                       ' Only the cancelled auction leaves the selling list.
                       Assert.Equal(New String() {"x100000001"}, Texts(CType(Ui.Get(form, "ListView4"), ListView), 0))
                       form.Close()
                   End Sub)
        End Using
        ' The failed row comes first, and the run still reaches 成功 on the second row.
        Assert.Equal(New String() {"失敗", "成功"}, done)
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub SellingDialogsCheckTheirInputsBeforeAnythingStarts()
        Dim amounts As String() = Nothing
        Ui.Run(Sub()
                   Dim form As MainForm = Fixtures.OpenManager()
                   ' The second row has 2 bids, which the cancel dialog below asks about.
                   Selling(form, "-", "2")
                   Ui.OnShown(Of FeatureAuction)(Sub(d)
                                                     Dim price As TextBox = CType(Ui.Get(d, "Price"), TextBox)
                                                     ' Button1 with no row selected only complains.
                                                     Ui.Click(d, "Button1")
                                                     Assert.Equal("注目させるオークションを選択して下さい。", Ui.Messages.Last())
                                                     CType(Ui.Get(d, "ListView"), ListView).Items(0).Selected = True
                                                     ' Setting 15 through Button1 leaves no amount, so
                                                     ' Start reports that none is set. The value 1500 is
                                                     ' then taken.
                                                     price.Text = "15"
                                                     Ui.Click(d, "Button1")
                                                     Ui.Click(d, "Start")
                                                     Assert.Equal("金額が設定されているオークションがありません。", Ui.Messages.Last())
                                                     price.Text = "1500"
                                                     Ui.Click(d, "Button1")
                                                     amounts = Statuses(d, 9)
                                                     d.Close()
                                                 End Sub)
                   Ui.Click(form, "MenuItem13")
                   ' The amount shows as 1,500 円 on the selected row only, and row 1 stays empty.
                   Assert.Equal(New String() {"1,500 円", ""}, amounts)

                   ' An edit needs a text or a paid option, and a paid option is confirmed first.
                   Ui.OnShown(Of UpdateAuction)(Sub(d)
                                                    ' Start with no text and no paid option reports that
                                                    ' nothing was edited.
                                                    Ui.Click(d, "Start")
                                                    Assert.Equal("オークションの編集が行われていません。", Ui.Messages.Last())
                                                    CType(Ui.Get(d, "CheckBox1"), CheckBox).Checked = True
                                                    ' Answering No to the paid-option question stops the
                                                    ' start, so Start stays enabled.
                                                    Ui.Answers.Enqueue(DialogResult.No)
                                                    Ui.Click(d, "Start")
                                                    Assert.StartsWith("有料オプションが選択されています。", Ui.Messages.Last())
                                                    Assert.True(CType(Ui.Get(d, "Start"), Button).Enabled)
                                                    d.Close()
                                                End Sub)
                   Ui.Click(form, "MenuItem12")

                   ' Cancelling an auction with bids is confirmed first.
                   Ui.OnShown(Of CancelAuction)(Sub(d)
                                                    ' Answering No to the fee question means no row
                                                    ' runs, so both status cells stay empty.
                                                    Ui.Answers.Enqueue(DialogResult.No)
                                                    Ui.Click(d, "Start")
                                                    Assert.StartsWith("入札があるオークションを取り消すとキャンセル料が発生します。", Ui.Messages.Last())
                                                    amounts = Statuses(d, 9)
                                                    d.Close()
                                                End Sub)
                   Ui.Click(form, "MenuItem11")
                   Assert.Equal(New String() {"", ""}, amounts)
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub ReListingOverridesPricesAndQuantityOfTheSelectedRows()
        Dim cells As String()() = Nothing, offRow As String() = Nothing
        Ui.Run(Sub()
                   Dim form As MainForm = Fixtures.OpenManager()
                   Dim lv As ListView = CType(Ui.Get(form, "ListView2"), ListView)
                   For Each id As String In {"x1", "x2"}
                       ' Two ended rows go into ListView2, both checked, with the re-listing link
                       ' in cell 5.
                       lv.Items.Add(New ListViewItem(New String() {id, "品", "1,000 円", "1月 5日 22時 0分", "b1", "http://edit.auctions.yahoo.co.jp/jp/show/resubmit?aID=" & id, "-", "-"})).Checked = True
                   Next
                   ' Nodes(1) is selected with ListView2 filled before MenuItem16 opens the
                   ' re-listing dialog.
                   CType(Ui.Get(form, "TreeView1"), TreeView).SelectedNode = CType(Ui.Get(form, "TreeView1"), TreeView).Nodes(1)
                   Ui.OnShown(Of ReSubmitAuction)(Sub(d)
                                                      ' The reserved start belongs to the licensed edition.
                                                      Assert.False(CType(Ui.Get(d, "GroupBox4"), Control).Enabled)
                                                      Dim rows As ListView = CType(Ui.Get(d, "ListView"), ListView)
                                                      rows.Items(0).Selected = True
                                                      ' "+200" is relative to the row's price: 1,000 + 200
                                                      ' gives 1,200 円.
                                                      CType(Ui.Get(d, "textboxStartPrice"), TextBox).Text = "+200"
                                                      ' A hope price of 0 reads back as 即決なし, meaning no
                                                      ' buy-now.
                                                      CType(Ui.Get(d, "textboxHopePrice"), TextBox).Text = "0"
                                                      CType(Ui.Get(d, "textboxQuantity"), TextBox).Text = "3"
                                                      ' Row 0 gets all three buttons, while row 1 below
                                                      ' gets only Button1 and Button2, so its buy-now cell
                                                      ' keeps 変更なし.
                                                      For Each b As String In {"Button1", "Button3", "Button2"}
                                                          Ui.Click(d, b)
                                                      Next
                                                      rows.Items(0).Selected = False
                                                      rows.Items(1).Selected = True
                                                      CType(Ui.Get(d, "textboxStartPrice"), TextBox).Text = "1500"
                                                      CType(Ui.Get(d, "textboxQuantity"), TextBox).Text = "12"
                                                      Ui.Click(d, "Button1")
                                                      Ui.Click(d, "Button2")
                                                      ' The second row is moved up to go first.
                                                      Ui.Click(d, "MenuItem4")
                                                      ' Cells 8, 9 and 11 hold the start price, buy-now
                                                      ' and quantity overrides shown in the results below.
                                                      cells = rows.Items.Cast(Of ListViewItem).Select(Function(i) New String() {i.SubItems(8).Text, i.SubItems(9).Text, i.SubItems(11).Text}).ToArray()
                                                      offRow = Ui.OffRow(rows)
                                                      d.Close()
                                                  End Sub)
                   Ui.Click(form, "MenuItem16")
                   form.Close()
               End Sub)
        ' After the move, cells(0) is the former second row. 1500 was taken, no buy-now was set,
        ' and its quantity of 12 also reads 変更なし.
        Assert.Equal(New String() {"1,500 円", "変更なし", "変更なし"}, cells(0))
        ' cells(1) is the former first row: 1,000 + 200 = 1,200 円, no buy-now from 0, and quantity
        ' 3.
        Assert.Equal(New String() {"1,200 円", "即決なし", "3"}, cells(1))
        Assert.Empty(offRow)
        Assert.Empty(Ui.Errors)
    End Sub

    Private Shared Function Cells(ByVal form As MainForm, ByVal list As String) As String()
        ' This returns every cell of the first row.
        Return CType(Ui.Get(form, list), ListView).Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text).ToArray()
    End Function

    ' The list parsers on the markup the site may send besides its plainest: the "middle" variant, links in
    ' the cells, U+2010 for no watch, a coloured time left, and an extra link before the re-listing one.
    <Fact>
    Public Sub ListParsersReadLinkedCellsColouredTimesAndBothMarkupVariants()
        ' Row markup is wrapped between the LISTING comment markers, each on its own line, which
        ' is where the parsers look for rows.
        Dim block As String = "<!--" & vbLf & "LISTING" & vbLf & "-->{0}<!--" & vbLf & "/LISTING" & vbLf & "-->"
        Ui.Run(Sub()
                   Dim form As MainForm = Fixtures.OpenManager()
                   ' Ui.Call hands the markup straight to the form's parser, with no site
                   ' involved.
                   Ui.Call(form, "getSellingList", String.Format(block, "<TR bgColor=#ffffff><TD align=middle>x1</TD><TD><A href=""p"">品1</A></TD>" &
                       "<TD noWrap align=right><B>2,000 円</B></TD><TD noWrap align=middle>a</TD><TD noWrap align=middle>b</TD><TD noWrap align=middle>‐</TD>" &
                       "<TD noWrap align=middle><A href=""h"">3</A></TD><TD noWrap align=middle><A href=""u"">b9</A></TD>" &
                       "<TD noWrap align=right><FONT color=red>5 時間</FONT><A name=t></A></TD><TD>[<A href=""http://pageinfo12.auctions.yahoo.co.jp/"">編集</A>]</TD></TR>"))
                   ' Worked result: 品1 comes from the link text and 2,000 円 from the bold. The
                   ' cells a and b are passed over, and bids 3 and bidder b9 come from links. 5 時間
                   ' comes from the red font, server 12 from the digits in the edit link's host,
                   ' access is "-", and the U+2010 cell reads as watch 0.
                   Assert.Equal(New String() {"x1", "品1", "2,000 円", "3", "b9", "5 時間", "12", "-", "0"}, Cells(form, "ListView4"))
                   Ui.Call(form, "getReSubmitList1", String.Format(block, "<TR><TD><INPUT type=checkbox value=x2 name=aidlist></TD><TD><A href=""p"">品2</A></TD>" &
                       "<TD noWrap align=right><B>1,500 円</B></TD><TD noWrap align=right>1月 15日 22時 5分</TD><TD><A href=""u"">b1</A></TD><TD><A href=""c"">連絡</A></TD>" &
                       "<TD><A href=""r"">評価</A></TD><TD><A href=""x"">他</A></TD><TD><A href=""http://edit/resubmit?aID=x2"">再出品</A></TD></TR>"))
                   ' The ID comes from the checkbox value. The re-listing link is taken from the
                   ' last anchor, past the extra 他 link.
                   Assert.Equal(New String() {"x2", "品2", "1,500 円", "1月 15日 22時 5分", "b1", "http://edit/resubmit?aID=x2", "-", "-"}, Cells(form, "ListView2"))
                   Ui.Call(form, "getReSubmitList2", String.Format(block, "<TR><TD><INPUT type=checkbox value=x3 name=aidlist></TD><TD><A href=""p"">品3</A></TD>" &
                       "<TD noWrap align=right><B>1,000 円</B></TD><TD noWrap align=right>1月 14日 21時 0分</TD><TD noWrap align=middle><A href=""s"">状態</A></TD>" &
                       "<TD><A href=""http://edit/resubmit?aID=x3"">再出品</A></TD></TR>"))
                   ' In this list, cell 4 holds the linked state text instead of a bidder.
                   Assert.Equal(New String() {"x3", "品3", "1,000 円", "1月 14日 21時 0分", "状態", "http://edit/resubmit?aID=x3", "-", "-"}, Cells(form, "ListView3"))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub StringControlReadsBetweenMarkersAndMovesOnlyPastWhatItRead()
        Dim src As String = "<TD>a</TD><TD></TD><TD>c</TD>"
        ' GetBetween reads the first text between the markers and leaves src as it was.
        Assert.Equal("a", StringControl.GetBetween(src, "<TD>", "</TD>"))
        ' A start marker that is absent gives "".
        Assert.Equal("", StringControl.GetBetween(src, "<TH>", "</TD>"))
        Assert.Equal("a", StringControl.GetBetween2(src, "<TD>", "</TD>"))
        ' GetBetween2 changes src: it drops everything up to the end of the read text and keeps
        ' the end marker in front.
        Assert.Equal("</TD><TD></TD><TD>c</TD>", src)
        ' An empty cell reads as "" and leaves the text where it was, so the next read meets it again.
        Assert.Equal("", StringControl.GetBetween2(src, "<TD>", "</TD>"))
        Assert.Equal("</TD><TD></TD><TD>c</TD>", src)
        ' DeleteHead2 cuts src so that it begins one character into the first <TD>, so the empty
        ' cell's marker no longer matches.
        StringControl.DeleteHead2(src, "<TD>")
        Assert.Equal("TD></TD><TD>c</TD>", src)
        ' The next read therefore skips the empty cell and finds c.
        Assert.Equal("c", StringControl.GetBetween2(src, "<TD>", "</TD>"))
    End Sub
End Class
