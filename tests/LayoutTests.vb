' The editor's window keeps its size, place and state from one run to the next.
Public Class LayoutTests
    ''' <summary>
    ''' Every test begins from a reset harness, renewed data and a written account setting, so any
    ''' layout read back here comes from this test's own close.
    ''' </summary>
    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
        Fixtures.WriteSetting("seller", "secret")
    End Sub

    <Fact>
    Public Sub EditorWindowComesBackWhereItWasClosed()
        Ui.Run(Sub()
                   Dim form As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   form.Size = New Drawing.Size(900, 700)
                   form.Location = New Drawing.Point(40, 30)
                   form.Close()
                   ' Closing must have written AppSetting.xml under Data. The second editor then
                   ' has to open at 900 by 700 and at (40, 30), read from that file.
                   Assert.True(File.Exists(Path.Combine(Ui.Install, "Data", "AppSetting.xml")))
                   Dim again As AuctionMagic.MainForm = Fixtures.OpenEditor()
                   Assert.Equal(New Drawing.Size(900, 700), again.Size)
                   Assert.Equal(New Drawing.Point(40, 30), again.Location)
                   again.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub
End Class
