' The editor's jobs on the stand-in site that EditorTests leaves: a refused sign-in, and a listing with a
' picture that goes through by itself and is then selling; each through the editor's own menus, buttons and
' DocumentComplete handlers on the stand-in browser, with a fresh site for each test.
Public Class SiteListingTests
    Implements IDisposable

    Private ReadOnly Server As Site

    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
        Fixtures.WriteSetting("seller", "secret")
        Server = New Site()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Dispose()
    End Sub

    Private Shared Function BrowserOf(ByVal form As AuctionMagic.MainForm) As AxSHDocVw.AxWebBrowser
        Return CType(Ui.Get(form, "AxWebBrowser1"), AxSHDocVw.AxWebBrowser)
    End Function

    ' Waits until the browser shows the page at url with text in it; else fails with the page it shows.
    Private Shared Sub Shows(ByVal browser As AxSHDocVw.AxWebBrowser, ByVal url As String, ByVal text As String)
        Dim body As Func(Of String) = Function() If(browser.Document Is Nothing, "", CStr(browser.Document.body.innerText))
        Assert.True(Ui.WaitFor(Function() browser.LocationURL = url AndAlso body().Contains(text)),
                    browser.LocationURL & vbLf & body() & vbLf & String.Join(" | ", Ui.Messages))
    End Sub

    ' Opens the editor on its start page and fills a listing in the category 2084005001 (ノートパソコン).
    Private Shared Function OpenListing(ByVal title As String) As AuctionMagic.MainForm
        Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
        Shows(BrowserOf(form), "http://www.auction-tools.example/prog/aucm/portal/?version=edit1.80", "おまかせ君ポータル")
        CType(Ui.Get(form, "AucTitle"), TextBox).Text = title
        CType(Ui.Get(form, "AucCom"), TextBox).Text = "動作品です。"
        CType(Ui.Get(form, "AucCategory"), TextBox).Text = "2084005001"
        CType(Ui.Get(form, "AucQuan"), TextBox).Text = "1"
        CType(Ui.Get(form, "StartPrice"), TextBox).Text = "1000"
        CType(Ui.Get(form, "FinalCheck"), CheckBox).Checked = True
        Return form
    End Function

    ' Lists through 出品スタート!!! (signing in on the way), then opens the selling list from the Link menu.
    Private Shared Sub ListAndSeeItSelling(ByVal form As AuctionMagic.MainForm, ByVal title As String)
        Dim browser As AxSHDocVw.AxWebBrowser = BrowserOf(form)
        Ui.Call(form, "Button7_Click", Nothing, EventArgs.Empty)
        Shows(browser, "http://list.auctions.yahoo.co.jp/jp/config/submit", "出品が完了しました。")
        Assert.Equal("出品処理を完了しました", CType(Ui.Get(form, "StatusLabel"), Control).Text)
        Ui.Click(form, "MenuItem33")
        Shows(browser, "http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling", title)
    End Sub

    ' A wrong password brings the sign-in page back with the site's message, and the editor stops there.
    <Fact>
    Public Sub LoginMenuStopsAtTheSignInPageWhenThePasswordIsWrong()
        Fixtures.WriteSetting("seller", "wrong")
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Ui.Click(form, "MenuItem18")
                   Shows(BrowserOf(form), "https://login.yahoo.co.jp/config/login", "IDまたはパスワードが違います。")
                   Ui.Pump(1500)
                   Assert.Equal(1, Ui.Get(form, "LoginCounter"))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    ' With a picture the editor posts the form to the upload server, uploads the picture, comes back to the
    ' listing form through the site's forwarding page and lists with the picture attached.
    <Fact>
    Public Sub ListingWithAPictureUploadsItAndIsListed()
        Dim picture As String = Path.Combine(Ui.Install, "Data", "note.jpg")
        File.WriteAllBytes(picture, {&HFF, &HD8, &HFF, &HE0, 1, 2, 3, 4})
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = OpenListing("ノートパソコン 写真付き")
                   CType(Ui.Get(form, "PictureList"), ListView).Items.Add(New ListViewItem(New String() {"", "1", picture}))
                   ListAndSeeItSelling(form, "ノートパソコン 写真付き")
                   Dim browser As AxSHDocVw.AxWebBrowser = BrowserOf(form)
                   Dim link As Object = CType(browser.Document.getElementsByTagName("A"), IEnumerable).Cast(Of Object).First(Function(a) CStr(a.innerText) = "ノートパソコン 写真付き")
                   link.click()
                   Assert.True(Ui.WaitFor(Function() CStr(browser.Document.body.innerHTML).Contains("<IMG src=""http://upload.auctions.yahoo.co.jp/f/img/")))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

End Class
