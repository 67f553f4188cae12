' The editor's jobs, each run through its window as the user runs it: menus, buttons, tabs and drops.
Imports System.Drawing.Imaging
Imports System.Text

''' <summary>
''' Each test drives the editor through its controls, looked up by name, and all but
''' CloseMenuEndsAtOnce end by asserting that Ui.Errors is empty; xUnit makes a new instance for
''' every test, so the constructor below runs before each one.
''' </summary>
Public Class EditorTests
    ''' <summary>
    ''' category.dat, dropped .txt files and Buffer.html are written and read in Shift_JIS
    ''' throughout, so the expected Japanese text compares equal only if the editor uses that
    ''' encoding as well.
    ''' </summary>
    Private ReadOnly SJIS As Encoding = Encoding.GetEncoding("Shift_JIS")

    ''' <summary>
    ''' Each test starts from the same reset and fresh data with the account seller/secret;
    ''' StartAppliesTheSettingsAndTheCategoryList expects UserID seller from this alone, and tests
    ''' that need other settings write them again after it.
    ''' </summary>
    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
        Fixtures.WriteSetting("seller", "secret")
    End Sub

    ' Job 2: Options → 設定画面を開く; the lengths are checked on closing, then setting.xml is saved and the
    ' values reach the main window, also when a shipping list already has a choice.
    <Fact>
    Public Sub SettingsDialogChecksLengthsSavesAndFillsTheWindow()
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Dim passes As Integer = 0
                   ' Runs once the settings dialog is shown; the first Close must leave the dialog
                   ' open because PayMethod1 is too long, and only the second Close, after a valid
                   ' value, may close it and count the pass the wait below looks for.
                   Dim fill As Action(Of AuctionMagic.SettingForm) =
                       Sub(f)
                           Ctl(Of TextBox)(f, "UserId").Text = "alice"
                           ' Two comma-separated amounts; once saved, choosing index 1 of the main
                           ' window's shiplist7 is expected to put the second, 200, into
                           ' shipvalue7.
                           Ctl(Of TextBox)(f, "ShipLink7").Text = "100,200"
                           ' Sixteen characters, one more than the 15 the message allows.
                           Ctl(Of TextBox)(f, "PayMethod1").Text = New String("振"c, 16)
                           f.Close()
                           Assert.True(f.Visible)
                           Ctl(Of TextBox)(f, "PayMethod1").Text = "代引"
                           f.Close()
                           passes += 1
                       End Sub
                   Ui.OnShown(fill)
                   Ui.Click(form, "MenuItem22")
                   Assert.True(Ui.WaitFor(Function() passes = 1))
                   ' Messages(1) is the second message since the reset and must be the length
                   ' error with its trailing line break; the other checks show the values reached
                   ' setting.xml and the window's UserID and paymethod1.
                   Assert.Equal("・支払方法1を15文字以内で入力してください。" & vbCrLf, Ui.Messages(1))
                   Assert.Contains("<UserID>alice</UserID>", File.ReadAllText(DataFile("setting.xml")))
                   Assert.Equal("alice", Ui.Get(form, "UserID"))
                   Assert.Equal("代引", Ctl(Of Control)(form, "paymethod1").Text)
                   Dim list7 As ComboBox = Ctl(Of ComboBox)(form, "shiplist7")
                   list7.SelectedIndex = 1
                   Assert.Equal("200", Ctl(Of Control)(form, "shipvalue7").Text)
                   ' A second opening closed without changes must add no message, so the count
                   ' stays 2, and must not reset the shiplist7 choice made above.
                   Dim closeAsIs As Action(Of AuctionMagic.SettingForm) = Sub(f)
                                                                              f.Close()
                                                                              passes += 1
                                                                          End Sub
                   Ui.OnShown(closeAsIs)
                   Ui.Click(form, "MenuItem22")
                   Assert.True(Ui.WaitFor(Function() passes = 2))
                   Assert.Equal(2, Ui.Messages.Count)
                   Assert.Equal(1, list7.SelectedIndex)
                   ' A setting.xml that can't be read is shown as an error, and closing keeps it and the window.
                   Dim broken As String = File.ReadAllText(DataFile("setting.xml")).Substring(0, 200)
                   ' Only the first 200 characters are written back, so the XML breaks off
                   ' mid-document; the error must be the third message and name XML.
                   File.WriteAllText(DataFile("setting.xml"), broken)
                   Ui.OnShown(closeAsIs)
                   Ui.Click(form, "MenuItem22")
                   Assert.True(Ui.WaitFor(Function() passes = 3))
                   Assert.Contains("XML", Ui.Messages(2))
                   Assert.Equal(broken, File.ReadAllText(DataFile("setting.xml")))
                   Assert.Equal("alice", Ui.Get(form, "UserID"))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 1: with setting.xml and category.dat in Data, the start applies the account and lists the categories.
    <Fact>
    Public Sub StartAppliesTheSettingsAndTheCategoryList()
        ' A category.dat line is a leading space, the name, the category number and the listing
        ' address, joined by <>; the first row is expected to keep the leading space in its text
        ' and show 2084 in its second column.
        File.WriteAllText(DataFile("category.dat"), " 腕時計<>2084<>http://list.auctions.yahoo.co.jp/jp/show/submit?category=2084&cc=jp" & vbCrLf, SJIS)
        Using New Site()
            Ui.Run(Sub()
                       Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                       ' The start counts as done once the browser pane shows the version text
                       ' edit1.80; by then exactly one message is expected, and UserID comes from
                       ' the constructor's setting.
                       Assert.True(Ui.WaitFor(Function() Shown(form).Contains("お使いのバージョン：edit1.80")))
                       Assert.Equal("seller", Ui.Get(form, "UserID"))
                       Dim row As ListViewItem = Ctl(Of ListView)(form, "CategoryList").Items(0)
                       Assert.Equal(New String() {" 腕時計", "2084"}, {row.Text, row.SubItems(1).Text})
                       Assert.Equal(1, Ui.Messages.Count)
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 3: ファイル → 名前をつけて保存, 新規作成 (which forgets the file), ファイルを開く and 上書き保存.
    <Fact>
    Public Sub ListingFilesAreSavedStartedAnewOpenedAndOverwritten()
        Dim amx As String = DataFile("watch.amx")
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Dim title As TextBox = Ctl(Of TextBox)(form, "AucTitle")
                   title.Text = "watch"
                   Ctl(Of TextBox)(form, "AucCom").Text = "line1" & vbCrLf & "line2"
                   Ctl(Of TextBox)(form, "StartPrice").Text = "500"
                   ' Set up before the menu click: the dialog it answers is shown by that click,
                   ' which does not return until the dialog is closed.
                   AnswerFileDialog(Ctl(Of FileDialog)(form, "SaveFileDialog"), amx)
                   Ui.Click(form, "MenuItem6")
                   Assert.Equal("おまかせ君エディター 1.80 - " & amx, form.Text)
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   Ui.Click(form, "MenuItem4")
                   Assert.Equal("おまかせ君エディター 1.80 - 新規ファイル", form.Text)
                   Assert.Equal("", title.Text)
                   title.Text = "other"
                   ' With the file forgotten by 新規作成, 上書き保存 (MenuItem7) has to ask for a name,
                   ' answered here with other.amx; watch.amx must keep its own title.
                   AnswerFileDialog(Ctl(Of FileDialog)(form, "SaveFileDialog"), DataFile("other.amx"))
                   Ui.Click(form, "MenuItem7")
                   Assert.Contains("<Title>other</Title>", File.ReadAllText(DataFile("other.amx")))
                   Assert.Contains("<Title>watch</Title>", File.ReadAllText(amx))
                   AnswerFileDialog(Ctl(Of FileDialog)(form, "OpenFileDialog"), amx)
                   ' Opening watch.amx must bring back the two-line description with its vbCrLf
                   ' intact.
                   Ui.Click(form, "MenuItem5")
                   Assert.Equal("watch", title.Text)
                   Assert.Equal("line1" & vbCrLf & "line2", Ctl(Of TextBox)(form, "AucCom").Text)
                   ' No dialog is answered this time: after ファイルを開く the editor knows the file, so
                   ' 上書き保存 must write 700 straight into watch.amx.
                   Ctl(Of TextBox)(form, "StartPrice").Text = "700"
                   Ui.Click(form, "MenuItem7")
                   Assert.Contains("<StartPrice>700</StartPrice>", File.ReadAllText(amx))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 3, drops: up to three pictures (a fourth is refused, so is another type), a .txt gives the title from
    ' its escaped name and the description from its Shift_JIS text, an .amx is loaded after the question.
    <Fact>
    Public Sub DroppedFilesFillTheListing()
        ' Four pictures dropped at once: only the first three are kept, in drop order, and the
        ' fourth brings the message that three are already loaded.
        Dim pictures() As String = {Picture("a.jpg"), Picture("b.gif"), Picture("c.jpeg"), Picture("d.jpg")}
        ' The escaped file name is expected to give the title A:B?, two characters a Windows file
        ' name can't hold, while the file's Shift_JIS text becomes the description.
        Dim txt As String = DataFile("A_}3B_}6.txt")
        File.WriteAllText(txt, "説明文", SJIS)
        File.WriteAllText(DataFile("x.doc"), "x")
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Drop(form, pictures)
                   Dim list As ListView = Ctl(Of ListView)(form, "PictureList")
                   Assert.Equal(pictures.Take(3), list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
                   Assert.Equal("3つの画像ファイルがすでに読み込まれています。", Ui.Messages.Last)
                   Drop(form, txt)
                   Assert.Equal("A:B?", Ctl(Of TextBox)(form, "AucTitle").Text)
                   Assert.Equal("説明文", Ctl(Of TextBox)(form, "AucCom").Text)
                   Drop(form, DataFile("x.doc"))
                   Assert.Equal("非対応のファイルフォーマットです。", Ui.Messages.Last)
                   ' y.amx is written from the current listing, title A:B?, before the title is
                   ' changed; dropping it then asks before replacing the unsaved data, and with
                   ' Yes queued the title must go back to A:B?.
                   Ui.Call(form, "SaveSellingData", DataFile("y.amx"), form.OutputSellingData())
                   Ctl(Of TextBox)(form, "AucTitle").Text = "changed"
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   Drop(form, DataFile("y.amx"))
                   Assert.Equal("現在のデータを保存せずにデータファイルを読み込みますか？", Ui.Messages.Last)
                   Assert.Equal("A:B?", Ctl(Of TextBox)(form, "AucTitle").Text)
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 4: Options → 現在の設定を初期値にする keeps the settings but not the item's own fields; the next start
    ' and New apply it.
    <Fact>
    Public Sub TemplateIsAppliedAtTheNextStartAndOnNew()
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Ctl(Of TextBox)(form, "AucTitle").Text = "item"
                   Ctl(Of TextBox)(form, "AucQuan").Text = "4"
                   Ctl(Of TextBox)(form, "AucCity").Text = "Kobe"
                   ' Saved with a title, a quantity and a city filled in; after a new start the
                   ' title must be empty while quantity 4 and city Kobe come back, and 新規作成 must
                   ' put quantity 9 back to 4.
                   Ui.Click(form, "MenuItem9")
                   form.Close()
                   Dim again As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Assert.Equal({"", "4", "Kobe"}, {"AucTitle", "AucQuan", "AucCity"}.Select(Function(n) Ctl(Of Control)(again, n).Text))
                   Ctl(Of TextBox)(again, "AucQuan").Text = "9"
                   Ui.Answers.Enqueue(DialogResult.Yes)
                   Ui.Click(again, "MenuItem4")
                   Assert.Equal("4", Ctl(Of TextBox)(again, "AucQuan").Text)
                   again.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 5: step 1's pictures (追加, ▲, ▼, 削除, 一括削除, the preview), the title's byte count, リンク挿入,
    ' 文字装飾 and プレビュー, which writes Buffer.html for the browser pane.
    <Fact>
    Public Sub StepOneEditsPicturesTextAndPreview()
        Dim a As String = Picture("a.jpg"), b As String = Picture("b.gif")
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Dim list As ListView = Ctl(Of ListView)(form, "PictureList")
                   ' File names of the PictureList rows in order, taken from the path in sub-item
                   ' 2 and joined by commas, e.g. a.jpg,b.gif.
                   Dim paths As Func(Of String) = Function() String.Join(",", list.Items.Cast(Of ListViewItem).Select(Function(i) Path.GetFileName(i.SubItems(2).Text)))
                   For Each file As String In {a, b}
                       AnswerFileDialog(Ctl(Of FileDialog)(form, "PicOpenDialog"), file)
                       Ui.Click(form, "PictureAdd")
                   Next
                   Assert.Equal("a.jpg,b.gif", paths())
                   Assert.NotNull(Ctl(Of PictureBox)(form, "PictureBox").Image)
                   ' The test selects no row, so ▲, ▼ and 削除 are expected to act on b.gif, the
                   ' picture added last: it moves up, back down, and is then removed, leaving
                   ' a.jpg.
                   Ui.Click(form, "PictureUp")
                   Assert.Equal("b.gif,a.jpg", paths())
                   Ui.Click(form, "PictureDown")
                   Assert.Equal("a.jpg,b.gif", paths())
                   Ui.Click(form, "PictureDel")
                   Assert.Equal("a.jpg", paths())
                   Dim title As TextBox = Ctl(Of TextBox)(form, "AucTitle")
                   title.Text = "時計 watch"
                   ' Counted in bytes: each of the two kanji counts 2, the space 1 and watch 5, so
                   ' 2×2 + 1 + 5 = 10.
                   Assert.Equal("10", Ctl(Of Control)(form, "AucTitleLen").Text)
                   Dim com As TextBox = Ctl(Of TextBox)(form, "AucCom")
                   com.Text = "see here"
                   com.Select(4, 4)
                   Ui.OnShown(Of AuctionMagic.HtmlLink)(Sub(f)
                                                            Ctl(Of TextBox)(f, "LinkURL").Text = "shop.example"
                                                            Ui.Click(f, "Button2")
                                                        End Sub)
                   Ui.Click(form, "Button2")
                   Assert.True(Ui.WaitFor(Function() com.Text.Contains("</a>")))
                   Assert.Equal("see <a href=""http://shop.example"" target=new>here</a>", com.Text)
                   ' Characters 0 to 2 are "see"; bold with color index 1 is expected to give a
                   ' red font tag outside the b tag.
                   com.Select(0, 3)
                   Ui.OnShown(Of AuctionMagic.HtmlTag)(Sub(f)
                                                           Ctl(Of CheckBox)(f, "BoldCheck").Checked = True
                                                           Ctl(Of ComboBox)(f, "ColorList").SelectedIndex = 1
                                                           Ui.Click(f, "Button2")
                                                       End Sub)
                   Ui.Click(form, "Button1")
                   Assert.True(Ui.WaitFor(Function() com.Text.StartsWith("<font")))
                   Assert.StartsWith("<font color=""red""><b>see</b></font> <a", com.Text)
                   ' Buffer.html must hold, in order, the destination text, the picture centered
                   ' and linked to its own path, the decorated description and the footer line.
                   Ui.Click(form, "HtmlPreview")
                   Assert.True(Ui.WaitFor(Function() Shown(form).StartsWith("出品先：指定されていません。")))
                   Dim html As String = File.ReadAllText(Path.Combine(Ui.Install, "Buffer.html"), SJIS)
                   Assert.StartsWith("出品先：指定されていません。<br><br><center><a href=""" & a & """", html)
                   Assert.Contains("</center><font color=""red""><b>see</b></font>", html)
                   Assert.Contains("おまかせ君を利用して出品されました。", html)
                   list.Items(0).Selected = True
                   Ui.Click(form, "PictureAllDel")
                   Assert.Equal(0, list.Items.Count)
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 6: step 2 shows the category pages in the browser pane; a leaf picked there is looked up by the second
    ' browser and, on yes, listed and kept in category.dat; 削除 and 全消去 rewrite the file.
    <Fact>
    Public Sub CategoriesArePickedInTheBrowserPaneAndKept()
        Using New Site()
            Ui.Run(Sub()
                       Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                       Dim list As ListView = Ctl(Of ListView)(form, "CategoryList")
                       ' Tab 1 is step 2; the first two links only lead further down, and the
                       ' third, a leaf, brings the question whether to add it.
                       Ctl(Of TabControl)(form, "TabControl1").SelectedIndex = 1
                       ClickLink(form, "コンピュータ")
                       ClickLink(form, "パソコン")
                       Ui.Answers.Enqueue(DialogResult.Yes)
                       ClickLink(form, "ノートパソコン")
                       Assert.True(Ui.WaitFor(Function() list.Items.Count = 1))
                       ' The question joins the path with > and ends with two full-width spaces
                       ' and a blank line; after Yes the number goes to AucCategory and
                       ' category.dat holds exactly one line, in the form the start reads back.
                       Assert.Equal("コンピュータ > パソコン > ノートパソコン　　" & vbCrLf & vbCrLf & "このカテゴリをリストに追加しますか？", Ui.Messages.Last)
                       Assert.Equal("2084005001", Ctl(Of TextBox)(form, "AucCategory").Text)
                       Assert.Equal({" コンピュータ > パソコン > ノートパソコン<>2084005001<>http://list.auctions.yahoo.co.jp/jp/show/submit?category=2084005001&cc=jp"}, File.ReadAllLines(DataFile("category.dat"), SJIS))
                       ' Answering No must still show the question, the third message, yet add
                       ' nothing; the same link with Yes then adds the second row.
                       Ui.Answers.Enqueue(DialogResult.No)
                       ClickLink(form, "デスクトップ")
                       Assert.True(Ui.WaitFor(Function() Ui.Messages.Count = 3))
                       Ui.Answers.Enqueue(DialogResult.Yes)
                       ClickLink(form, "デスクトップ")
                       Assert.True(Ui.WaitFor(Function() list.Items.Count = 2))
                       ' 削除 removes the selected row and rewrites category.dat at once, leaving
                       ' one line; 全消去 asks first and, with Yes, leaves the file empty.
                       list.Items(0).Selected = True
                       Ui.Click(form, "CateDel")
                       Assert.Equal(1, File.ReadAllLines(DataFile("category.dat"), SJIS).Length)
                       Ui.Answers.Enqueue(DialogResult.Yes)
                       Ui.Click(form, "CateAllDel")
                       Assert.Equal(0, File.ReadAllLines(DataFile("category.dat"), SJIS).Length)
                       ' A leaf whose address, or whose form post, ends with the category is picked too.
                       Dim browser As AxSHDocVw.AxWebBrowser = Ctl(Of AxSHDocVw.AxWebBrowser)(form, "AxWebBrowser1")
                       Ui.Answers.Enqueue(DialogResult.Yes)
                       ' Navigate starts these loads directly, with no link clicked; in the POST
                       ' the category comes after cc=jp, and its number must reach AucCategory.
                       browser.Navigate("http://list.auctions.yahoo.co.jp/jp/show/submit?category=2084005001")
                       Assert.True(Ui.WaitFor(Function() list.Items.Count = 1))
                       Ui.Answers.Enqueue(DialogResult.Yes)
                       browser.Navigate("http://list.auctions.yahoo.co.jp/jp/show/submit", Nothing, Nothing, Encoding.ASCII.GetBytes("cc=jp&category=2084005002"), Nothing)
                       Assert.True(Ui.WaitFor(Function() list.Items.Count = 2))
                       Assert.Equal("2084005002", Ctl(Of TextBox)(form, "AucCategory").Text)
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 7: steps 3 and 4: the end-date estimate follows the term and hour, the boxes that depend on a choice,
    ' 初期化 puts the settings' shipping values back, a paid option shows the warning on step 5, and step 5's
    ' checks send the user to what is missing.
    <Fact>
    Public Sub ListingSettingsAndStepFiveChecks()
        ' Written straight to setting.xml with XmlSerializer, replacing the constructor's: all ten
        ' banks and the first four pay methods blank, shipping names 便0 to 便9, and two shipping
        ' links, a rate address for the first and two amounts for the seventh.
        Dim sd As New AuctionMagic.SettingData With {.UserID = "seller", .Password = "secret", .CheckEndingConfirm = True}
        For i As Integer = 0 To 9
            sd.BankName(i) = "" : sd.ShipName(i) = "便" & i : sd.ShipLink(i) = ""
            If i < 4 Then sd.PayMethod(i) = ""
        Next
        sd.ShipLink(0) = "http://rate.example/"
        sd.ShipLink(6) = "120,140"
        Using fs As New FileStream(DataFile("setting.xml"), FileMode.Create)
            Call New Xml.Serialization.XmlSerializer(GetType(AuctionMagic.SettingData)).Serialize(fs, sd)
        End Using
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Dim tabs As TabControl = Ctl(Of TabControl)(form, "TabControl1")
                   ' Tab 2 is step 3. Term index 2 reads as 2 days, and with the closing hour set
                   ' to the current hour the estimated end must begin with the date three days
                   ' from now.
                   tabs.SelectedIndex = 2
                   Ctl(Of ComboBox)(form, "AucTerm").SelectedIndex = 2
                   Ctl(Of ComboBox)(form, "AucClosingTime").SelectedIndex = Now.Hour
                   Assert.Equal("期間：2日", Ctl(Of Control)(form, "Label24").Text)
                   Assert.StartsWith(Now.AddDays(3).ToString("yyyy/MM/dd") & "(", Ctl(Of Control)(form, "Label37").Text)
                   ' Checking chkaspj1 must enable chkaspj8, and equal StartPrice and HopePrice of
                   ' 800 must enable chkOffer.
                   Ctl(Of CheckBox)(form, "chkaspj1").Checked = True
                   Assert.True(Ctl(Of Control)(form, "chkaspj8").Enabled)
                   Ctl(Of TextBox)(form, "StartPrice").Text = "800"
                   Ctl(Of TextBox)(form, "HopePrice").Text = "800"
                   Assert.True(Ctl(Of Control)(form, "chkOffer").Enabled)
                   ' shipname1 pairs with ShipLink(0) and shiplist7 with ShipLink(6): checking the
                   ' first must enable shipvalue1 with the rate address, and index 1 of the list
                   ' picks the second amount, 140.
                   Ctl(Of CheckBox)(form, "shipname1").Checked = True
                   Dim value1 As TextBox = Ctl(Of TextBox)(form, "shipvalue1")
                   Assert.Equal({"http://rate.example/", "True"}, {value1.Text, value1.Enabled.ToString})
                   Ctl(Of ComboBox)(form, "shiplist7").SelectedIndex = 1
                   value1.Text = "999"
                   tabs.SelectedIndex = 3
                   ' 初期化 on step 4 must overwrite the typed 999 with the rate address again and
                   ' keep 140 in shipvalue7 for the choice made.
                   Ui.Click(form, "button_shipreset")
                   Assert.Equal({"http://rate.example/", "140"}, {value1.Text, Ctl(Of Control)(form, "shipvalue7").Text})
                   Ctl(Of CheckBox)(form, "OptionBig").Checked = True
                   ' Leaving for step 5 runs the checks: with no title the user is sent back to
                   ' tab 0 with a message; with StartPrice 900 above HopePrice 800, or a HopePrice
                   ' holding 円, back to tab 2.
                   tabs.SelectedIndex = 4
                   Assert.Equal({"タイトルが入力されていません。", "0"}, {Ui.Messages.Last, tabs.SelectedIndex.ToString})
                   Ctl(Of TextBox)(form, "AucTitle").Text = "bag`"
                   Ctl(Of TextBox)(form, "AucCom").Text = "text"
                   Ctl(Of TextBox)(form, "AucCategory").Text = "2084"
                   Ctl(Of TextBox)(form, "StartPrice").Text = "900"
                   tabs.SelectedIndex = 4
                   Assert.Equal({"即決価格は開始価格よりも大きい値を指定してください。", "2"}, {Ui.Messages.Last, tabs.SelectedIndex.ToString})
                   Ctl(Of TextBox)(form, "HopePrice").Text = "1000円"
                   tabs.SelectedIndex = 4
                   Assert.Equal({"即決価格、開始価格には数字を入力してください。", "2"}, {Ui.Messages.Last, tabs.SelectedIndex.ToString})
                   ' Check itself returns False for the same data and True once HopePrice is
                   ' empty, after which step 5 stays open and shows the warning for the paid
                   ' OptionBig; the title here ends with a back-quote, and DummyChk is shown as
                   ' well.
                   Assert.False(CBool(Ui.Call(form, "Check")))
                   Ctl(Of TextBox)(form, "HopePrice").Text = ""
                   Assert.True(CBool(Ui.Call(form, "Check")))
                   tabs.SelectedIndex = 4
                   Assert.Equal(4, tabs.SelectedIndex)
                   Assert.True(Ctl(Of Control)(form, "WarningMessage").Visible)
                   Assert.True(Ctl(Of Control)(form, "DummyChk").Visible)
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 8: 出品スタート!!! with a picture and 即出品 off: the listing form asks for the sign-in on the way, the picture
    ' is uploaded, the flow stops at the preview, and the button lists the auction with its picture.
    <Fact>
    Public Sub ListingSignsInUploadsAndStopsAtThePreviewUntilTheButton()
        Dim a As String = Picture("a.jpg")
        Using site As New Site()
            Ui.Run(Sub()
                       ' FilledListing leaves FinalCheck off, so the flow is expected to stop at
                       ' the preview with SubmitButton shown, and only the click on it lists the
                       ' auction.
                       Dim form As AuctionMagic.MainForm = FilledListing("Camera")
                       Drop(form, a)
                       Ctl(Of TabControl)(form, "TabControl1").SelectedIndex = 4
                       Ui.Click(form, "Button7")
                       Dim submit As Control = Ctl(Of Control)(form, "SubmitButton")
                       Assert.True(Ui.WaitFor(Function() submit.Visible))
                       Assert.Equal("最終確認を行い出品してください！", Ctl(Of Control)(form, "StatusLabel").Text)
                       Assert.Contains("タイトル Camera", Shown(form))
                       Ui.Click(form, "SubmitButton")
                       Assert.True(Ui.WaitFor(Function() Shown(form).Contains("出品が完了しました。")))
                       ' The auction page is read through site.Url as a proxy, the page address
                       ' naming the real host.
                       Dim web As New Net.WebClient With {.Proxy = New Net.WebProxy(site.Url), .Encoding = Encoding.UTF8}
                       Dim page As String = web.DownloadString("http://page.auctions.yahoo.co.jp/jp/auction/x100000001")
                       Assert.Contains("Camera", page)
                       ' Splitting on <IMG gives one more piece than there are matches, so Length
                       ' - 1 = 1 means the page holds exactly one picture tag, the dropped
                       ' picture.
                       Assert.Equal(1, page.Split({"<IMG"}, StringSplitOptions.None).Length - 1)
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 8's rules: with 即出品 on the listing goes through by itself; the site's input errors stop it with a
    ' message; キャンセル stops it at the next page.
    <Fact>
    Public Sub ListingGoesThroughStopsOnInputErrorsAndCancels()
        Using New Site()
            Ui.Run(Sub()
                       Dim form As AuctionMagic.MainForm = FilledListing("Lens")
                       Dim status As Control = Ctl(Of Control)(form, "StatusLabel")
                       Ctl(Of TabControl)(form, "TabControl1").SelectedIndex = 4
                       ' With FinalCheck on, one click on Button7 must run the whole listing,
                       ' ending on the status 出品処理を完了しました and a page with the auction ID.
                       Ctl(Of CheckBox)(form, "FinalCheck").Checked = True
                       Ui.Click(form, "Button7")
                       Assert.True(Ui.WaitFor(Function() status.Text = "出品処理を完了しました"))
                       Assert.Contains("オークションID：x100000001", Shown(form))
                       ' A title of two spaces gets as far as the site, whose input-error page is
                       ' what ends this run with the message below.
                       Ctl(Of TextBox)(form, "AucTitle").Text = "  "
                       Ui.Click(form, "Button7")
                       Assert.True(Ui.WaitFor(Function() status.Text = "エラーメッセージがあります"))
                       Assert.Equal("入力された出品データに不備があります。", Ui.Messages.Last)
                       Ctl(Of TextBox)(form, "AucTitle").Text = "Lens 2"
                       Ui.Click(form, "Button7")
                       ' キャンセル is pressed right after the start, without waiting, and the flow
                       ' must stop at the next page it loads: the pane is left on the listing
                       ' form, whose text starts with 商品の出品.
                       Ui.Click(form, "Button5")
                       Ui.Pump(2000)
                       Assert.Equal("出品処理をキャンセルしました", status.Text)
                       Assert.StartsWith("商品の出品", Shown(form))
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 10: the リンク menu shows the site's pages in the browser pane, signing in with the saved account.
    <Fact>
    Public Sub LinkMenuShowsTheSitePages()
        Using New Site()
            Ui.Run(Sub()
                       Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                       Dim top As String = "オークション" & vbCrLf & "ようこそ seller さん"
                       ' Pairs of menu item and the text its page must start with, checked in this
                       ' order; the last two expect the top page again and then a page offering
                       ' ログイン.
                       Dim pages As String(,) = {{"MenuItem18", top}, {"MenuItem31", "マイ・オークション" & vbCrLf & "seller さん"}, {"MenuItem33", "出品中のオークション"},
                           {"MenuItem34", "終了分（落札者あり）"}, {"MenuItem20", "終了分（落札者なし）"}, {"MenuItem32", "ウォッチリスト"}, {"MenuItem35", "入札中のオークション"},
                           {"MenuItem36", "落札分"}, {"MenuItem21", "ご利用明細"}, {"MenuItem15", top}, {"MenuItem19", "オークション" & vbCrLf & "ログイン"}}
                       For i As Integer = 0 To pages.GetUpperBound(0)
                           Ui.Click(form, pages(i, 0))
                           ' Copied on each pass, so the lambda and the assert's message use this
                           ' page's marker; a failure then names the page that never appeared.
                           Dim marker As String = pages(i, 1)
                           Assert.True(Ui.WaitFor(Function() Shown(form).StartsWith(marker)), marker)
                       Next
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 9: step 5's batch folders: a folder is made, the listing is added under its title, then numbered when
    ' the name is taken, with the back-quote turned into the next dummy character when asked; 一括出品 starts the
    ' manager.
    <Fact>
    Public Sub ListingsAreAddedToBatchFolders()
        Ui.Run(Sub()
                   ' The title ends with a back-quote; Button9 makes folder box1 from TextBox1 and
                   ' must select it in SaveCategory.
                   Dim form As AuctionMagic.MainForm = FilledListing("bag`")
                   Ctl(Of TabControl)(form, "TabControl1").SelectedIndex = 4
                   Ctl(Of TextBox)(form, "TextBox1").Text = "box1"
                   Ui.Click(form, "Button9")
                   Assert.Equal("box1", Ctl(Of ComboBox)(form, "SaveCategory").SelectedItem)
                   ' Three saves of the same title: the first takes bag`.amx and the next two are
                   ' numbered -001 and -002.
                   For i As Integer = 1 To 3
                       Ui.Click(form, "Button3")
                   Next
                   ' With DummyChk on, the back-quote is replaced instead of numbered: the first
                   ' save gives baga.amx and, that name now taken, the next gives bagb.amx, whose
                   ' stored title must read bagb.
                   Ctl(Of CheckBox)(form, "DummyChk").Checked = True
                   Ui.Click(form, "Button3")
                   Ui.Click(form, "Button3")
                   ' Ordinal order: '-' (0x2D) sorts before '.' (0x2E) and '`' (0x60) before 'a'
                   ' (0x61), which gives the order of the expected list.
                   Dim saved As IEnumerable(Of String) = Directory.GetFiles(DataFile("box1")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal)
                   Assert.Equal({"bag`-001.amx", "bag`-002.amx", "bag`.amx", "baga.amx", "bagb.amx"}, saved)
                   Assert.Contains("<Title>bagb</Title>", File.ReadAllText(DataFile("box1/bagb.amx")))
                   ' A title with pattern characters is numbered too, and each listing keeps its own file.
                   Ctl(Of TextBox)(form, "AucTitle").Text = "[#1]"
                   For i As Integer = 1 To 3
                       Ui.Click(form, "Button3")
                   Next
                   Assert.Equal(3, Directory.GetFiles(DataFile("box1"), "[#1]*").Length)
                   ' The folder chosen is gone when step 5 is opened again: the last one left is chosen.
                   Ctl(Of TabControl)(form, "TabControl1").SelectedIndex = 0
                   Directory.Delete(DataFile("box1"), True)
                   Ctl(Of TabControl)(form, "TabControl1").SelectedIndex = 4
                   Assert.Equal(Ctl(Of ComboBox)(form, "SaveCategory").Items.Count - 1, Ctl(Of ComboBox)(form, "SaveCategory").SelectedIndex)
                   ' Button10 (一括出品) must start AuctionMagicManager.exe once.
                   Ui.Click(form, "Button10")
                   Assert.Equal(1, Ui.EndStarted("AuctionMagicManager.exe"))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 11: the about box, and ツール → レジストツールを起動する starts the registration tool.
    <Fact>
    Public Sub HelpAndToolsMenus()
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Ui.Click(form, "MenuItem13")
                   ' The about box's text must match exactly, trailing tab included.
                   Assert.Equal("おまかせ君エディター1.80" & vbCrLf & vbCrLf & "Copyright 2007-2008 Seltavan All Rights Reserved." & vbTab, Ui.Messages.Last)
                   Ui.Click(form, "MenuItem39")
                   Assert.Equal(1, Ui.EndStarted("Regist.exe"))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 12: closing asks first unless switched off; the category list, reordered with ▲, is kept for the next start.
    <Fact>
    Public Sub ClosingAsksAndKeepsTheCategoryList()
        Fixtures.WriteSetting("seller", "secret", False)
        ' Two categories, A then B; B is selected on step 2 and moved up with ▲ before closing.
        File.WriteAllText(DataFile("category.dat"), " A<>1<>u1" & vbCrLf & " B<>2<>u2" & vbCrLf, SJIS)
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Ctl(Of TabControl)(form, "TabControl1").SelectedIndex = 1
                   Ctl(Of ListView)(form, "CategoryList").Items(1).Selected = True
                   Ui.Click(form, "CategoryItemUp")
                   ' Cancel must keep the editor open after the question and OK closes it; the
                   ' file is read once the run has ended and must hold B before A.
                   Ui.Answers.Enqueue(DialogResult.Cancel)
                   form.Close()
                   Assert.Equal("おまかせ君エディターを終了しますか？", Ui.Messages.Last)
                   Assert.True(form.Visible)
                   Ui.Answers.Enqueue(DialogResult.OK)
                   form.Close()
                   Assert.False(form.Visible)
               End Sub)
        Assert.Equal({" B<>2<>u2", " A<>1<>u1"}, File.ReadAllLines(DataFile("category.dat"), SJIS))
        Assert.Empty(Ui.Errors)
    End Sub

    ' Job 12: 閉じる ends the editor at once, without the question and without keeping the layout or the
    ' category list. It ends the process, so the editor runs as a program of its own, driven by its keys.
    <Fact>
    Public Sub CloseMenuEndsAtOnce()
        Fixtures.WriteSetting("seller", "secret", False)
        Ui.Answers.Enqueue(DialogResult.Yes)
        ' An ordinary close first, with Yes queued; AppSetting.xml and category.dat are then
        ' deleted, so finding neither after the key-driven close below shows that 閉じる wrote
        ' neither.
        Ui.Run(Sub() Fixtures.OpenEditor().Close())
        File.Delete(DataFile("AppSetting.xml"))
        File.Delete(DataFile("category.dat"))
        ' The editor runs under mono as its own process from the install folder, so its ending
        ' doesn't end the tests.
        Dim editor As Process = Process.Start(New ProcessStartInfo("mono", "AuctionMagic.exe") With {.WorkingDirectory = Ui.Install, .UseShellExecute = False})
        Try
            Dim shown As Func(Of Boolean) = Function()
                                                ' xdotool search with --onlyvisible --name . lists
                                                ' visible windows whose name matches any character
                                                ' and exits with 0 only when it finds one; the
                                                ' output is read to the end before waiting, so a
                                                ' full pipe can't block it.
                                                Dim search As Process = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name .") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                                                search.StandardOutput.ReadToEnd()
                                                search.WaitForExit()
                                                Return search.ExitCode = 0
                                            End Function
            ' Up to 30 seconds for the editor's window to appear, then 2 more before keys are
            ' sent.
            Assert.True(Ui.WaitFor(shown, 30000))
            Threading.Thread.Sleep(2000)
            ' alt+f opens the ファイル menu and q is expected to pick 閉じる; each key gets half a
            ' second.
            For Each keys As String In {"mousemove 300 300", "key alt+f", "key q"}
                Process.Start("xdotool", keys).WaitForExit()
                Threading.Thread.Sleep(500)
            Next
            ' The process must end within 10 seconds without writing the two deleted files again.
            Assert.True(editor.WaitForExit(10000))
            Assert.False(File.Exists(DataFile("AppSetting.xml")))
            Assert.False(File.Exists(DataFile("category.dat")))
        Finally
            ' Killed here if still running, so a failed test leaves no editor behind.
            If Not editor.HasExited Then editor.Kill()
        End Try
    End Sub

    ' The text of the page the browser pane shows.
    Private Shared Function Shown(ByVal form As Object) As String
        ' Returns an empty string while the pane has no document yet, so the waits that call it
        ' can poll before the first page loads.
        Dim doc As Object = CType(Ui.Get(form, "AxWebBrowser1"), AxSHDocVw.AxWebBrowser).Document
        Return If(doc Is Nothing, "", CStr(doc.body.innerText))
    End Function

    ' Clicks the link with the given text on the page the browser pane shows, as the user does.
    Private Shared Sub ClickLink(ByVal form As Object, ByVal text As String)
        ' The wait only needs the text somewhere on the page, but the click needs an a element
        ' whose innerText is exactly that text; if there is none, InvalidOperationException is
        ' thrown.
        Assert.True(Ui.WaitFor(Function() Shown(form).Contains(text)))
        For Each a As Object In CType(Ui.Get(form, "AxWebBrowser1"), AxSHDocVw.AxWebBrowser).Document.getElementsByTagName("a")
            If CStr(a.innerText) = text Then
                a.click()
                Return
            End If
        Next
        Throw New InvalidOperationException("no link " & text)
    End Sub

    ' Opens the editor with a listing that passes step 5's checks.
    Private Function FilledListing(ByVal title As String) As AuctionMagic.MainForm
        ' Title, description, category 2084005001 and start price 900 satisfy the step 5 checks
        ' that ListingSettingsAndStepFiveChecks runs; chkypmOK is checked as well.
        Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
        Ctl(Of TextBox)(form, "AucTitle").Text = title
        Ctl(Of TextBox)(form, "AucCom").Text = "text"
        Ctl(Of TextBox)(form, "AucCategory").Text = "2084005001"
        Ctl(Of TextBox)(form, "StartPrice").Text = "900"
        Ctl(Of CheckBox)(form, "chkypmOK").Checked = True
        Return form
    End Function

    ''' <summary>
    ''' Paths under the Data folder of the install folder; name may hold a subfolder, as
    ''' box1/bagb.amx does.
    ''' </summary>
    Private Function DataFile(ByVal name As String) As String
        Return Path.Combine(Ui.Install, "Data", name)
    End Function

    ''' <summary>
    ''' Looks a control up by name through Ui.Get and casts it to T; the cast throws if it is of
    ''' another type.
    ''' </summary>
    Private Shared Function Ctl(Of T)(ByVal form As Object, ByVal name As String) As T
        Return CType(Ui.Get(form, name), T)
    End Function

    ' Answers the next showing of a file dialog with path, as the user types it and presses the button.
    Private Shared Sub AnswerFileDialog(ByVal dialog As FileDialog, ByVal file As String)
        ' Polls every 100 ms; its Tick runs on the UI thread while the dialog's modal loop runs,
        ' so it must be started before the click that shows the dialog. It returns at once until
        ' the dialog's form is visible, then stops itself, so it answers one showing only; the
        ' private fileNameComboBox and OnClickOpenSaveButton are reached by name through
        ' reflection.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   If Not CType(Ui.Get(dialog, "form"), Form).Visible Then Return
                                   timer.Stop()
                                   Ctl(Of ComboBox)(dialog, "fileNameComboBox").Text = file
                                   GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dialog, {Nothing, EventArgs.Empty})
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Calls the form's OnDragDrop directly with a FileDrop data object for these files and the
    ''' Copy effect; no mouse or real drag is involved.
    ''' </summary>
    Private Shared Sub Drop(ByVal form As Form, ByVal ParamArray files() As String)
        Ui.Call(form, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>
    ''' Writes a real 8×8 image into Data, GIF for names ending .gif and JPEG otherwise (.jpeg too),
    ''' so the editor can load it as a picture.
    ''' </summary>
    Private Function Picture(ByVal name As String) As String
        Dim file As String = DataFile(name)
        Using bmp As New Drawing.Bitmap(8, 8)
            bmp.Save(file, If(name.EndsWith(".gif"), ImageFormat.Gif, ImageFormat.Jpeg))
        End Using
        Return file
    End Function
End Class
