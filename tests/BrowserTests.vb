' The editor's listing when the stand-in browser cannot reach the site: IE's error page and the retries.
Public Class BrowserTests
    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
        Fixtures.WriteSetting("seller", "secret")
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
