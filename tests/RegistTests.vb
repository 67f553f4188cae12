' The registration tool: it opens on the licence server's version page, checks what the user typed, and
' shows the licence server's refusal without writing a licence file.
Public Class RegistTests
    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
    End Sub

    ' Opens the tool with the stand-in site running, waits until its browser has loaded the version page,
    ' runs body with the tool and the addresses its browser loaded, and closes it.
    Private Shared Sub WithTool(ByVal body As Action(Of Form, List(Of String)))
        Using New Site()
            Ui.Run(Sub()
                       Dim form As New ShareRegist.Regist()
                       Dim loaded As New List(Of String)
                       AddHandler CType(Ui.Get(form, "AxWebBrowser1"), AxSHDocVw.AxWebBrowser).DocumentComplete, Sub(s, e) loaded.Add(CStr(e.uRL))
                       form.Show()
                       Assert.True(Ui.WaitFor(Function() loaded.Count = 1))
                       Ui.Pump()
                       body(form, loaded)
                       form.Close()
                   End Sub)
        End Using
        Assert.Empty(Ui.Errors)
    End Sub

    Private Shared Sub Enter(ByVal form As Form, ByVal user As String, ByVal key As String)
        CType(Ui.Get(form, "TextBox1"), TextBox).Text = user
        CType(Ui.Get(form, "TextBox2"), TextBox).Text = key
        Ui.Click(form, "Button1")
    End Sub

    <Fact>
    Public Sub OpensOnTheVersionPageWithoutAMessage()
        WithTool(Sub(form, pages)
                     Assert.Equal("http://www.shareware-vendor.example/prog/aucm/version.html", pages(0))
                     Assert.Empty(Ui.Messages)
                 End Sub)
    End Sub

    <Fact>
    Public Sub InputChecksStopBeforeTheServerIsAsked()
        WithTool(Sub(form, pages)
                     Enter(form, "", "abcdefgh")
                     Enter(form, "user@example.jp", "")
                     Enter(form, "user.example.jp", "abcdefgh")
                     Enter(form, "user@example", "abcdefgh")
                     Enter(form, "user@example.jp", "abcdefg")
                     Ui.Pump()
                     Assert.Equal(New String() {"ユーザーIDが入力されていません。", "認証キーが入力されていません。", "ユーザーIDが正しくありません。", "ユーザーIDが正しくありません。", "認証キーが正しくありません。"}, Ui.Messages.ToArray())
                     Assert.Equal(1, pages.Count)
                 End Sub)
    End Sub

    <Fact>
    Public Sub TheServersRefusalIsShownAndNoLicenceIsWritten()
        WithTool(Sub(form, pages)
                     Enter(form, "user@example.jp", "abcdefgh")
                     Assert.True(Ui.WaitFor(Function() Ui.Messages.Count = 1))
                     Assert.Equal("http://www.shareware-vendor.example/prog/aucm/regist_get.php?pass=YOUR_PASS&mail=user@example.jp&key=abcdefgh", pages(1))
                     Assert.Equal("ユーザーIDまたは認証キーが正しくありません。", Ui.Messages(0))
                     Assert.True(form.Visible)
                     Assert.False(File.Exists(Path.Combine(Ui.Install, "Regist.dat")))
                 End Sub)
    End Sub
End Class
