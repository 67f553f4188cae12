' The programs' own browser jobs on the stand-in browser: each loads the site's pages, reads and fills them
' and follows the page flow through its DocumentComplete handler.
Public Class BrowserTests
    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
        Fixtures.WriteSetting("seller", "secret")
    End Sub

    ' Fetching the selling list: the site sends the browser to its sign-in page, and the manager fills in the
    ' saved account and submits it once, which brings the browser back to the selling list.
    <Fact>
    Public Sub ManagerSignsInWithTheSavedAccountWhenFetchingTheSellingList()
        Using New Site()
            Ui.Run(Sub()
                       Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                       Dim browser As AxSHDocVw.AxWebBrowser = CType(Ui.Get(form, "AxWebBrowser1"), AxSHDocVw.AxWebBrowser)
                       Ui.Click(form, "MenuItem_getSellingList")
                       Assert.True(Ui.WaitFor(Function() browser.LocationURL = "http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling"))
                       Assert.Equal(1, CInt(Ui.Get(form, "LoginCounter")))
                       Assert.Contains("出品中のオークション", CStr(browser.Document.body.innerText))
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    ' Listing with the site out of reach: every try shows IE's "server not found" page, which the editor
    ' retries four times before it gives up.
    <Fact>
    Public Sub EditorListingRetriesTheListingFormWhenTheSiteCannotBeReachedAndThenGivesUp()
        Environment.SetEnvironmentVariable("AUCTION_SITE", Nothing)
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Dim browser As AxSHDocVw.AxWebBrowser = CType(Ui.Get(form, "AxWebBrowser1"), AxSHDocVw.AxWebBrowser)
                   Dim tries As Integer = 0
                   AddHandler browser.DocumentComplete, Sub(s, e) If CStr(e.uRL).Contains("/jp/show/submit?category=2084") Then tries += 1
                   CType(Ui.Get(form, "AucCategory"), TextBox).Text = "2084"
                   Ui.Call(form, "Button7_Click", Nothing, EventArgs.Empty)
                   Assert.True(Ui.WaitFor(Function() Ui.Messages.Any(Function(m) m.StartsWith("送信エラーが頻発しています。"))))
                   Assert.Equal(5, tries)
                   Assert.Equal("http://list.auctions.yahoo.co.jp/jp/show/submit?category=2084&cc=jp&tos=yes", browser.LocationURL)
                   Assert.Contains("サーバーが見つからないか、DNS エラーです。", CStr(browser.Document.body.innerText))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub
End Class
