' Each program starts from the install folder, passes the licence check with the free edition chosen
' and opens its window.
Public Class StartTests
    ''' <summary>
    ''' With no licence file, each program asks which edition to use when it starts.
    ''' </summary>
    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
    End Sub

    <Fact>
    Public Sub EditorOpensWithItsFiveStepsOnTheFreeEdition()
        ' This Yes answers the free-edition question; the hook closes the settings dialog once, if
        ' the editor shows it during start-up.
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.OnShown(Of AuctionMagic.SettingForm)(Sub(f) f.Close())
        Ui.Run(Sub()
                   Dim form As New AuctionMagic.MainForm()
                   form.Show()
                   Assert.True(Ui.WaitFor(Function() form.Text.StartsWith("おまかせ君エディター 1.80")))
                   ' The free-edition question is the first message recorded, and answering Yes
                   ' leads to "フリー" in Regist.dat, as the next line checks.
                   Assert.Equal("おまかせ君をフリー版として使用しますか？" & vbCrLf & "フリー版では出品したオークションにPR文が付加されます。", Ui.Messages(0))
                   Assert.Equal("フリー", File.ReadAllText(Path.Combine(Ui.Install, "Regist.dat")))
                   Dim tabs As TabControl = CType(Ui.Get(form, "TabControl1"), TabControl)
                   Assert.Equal(5, tabs.TabPages.Count)
                   Assert.Equal("ステップ5 [出品する]", tabs.TabPages(4).Text)
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub ManagerOpensWithItsFolderTreeOnTheFreeEdition()
        ' The folder 出品A under Data should appear beneath 一括出品データ, after 全てのオークション.
        Fixtures.WriteSetting("seller", "secret")
        Directory.CreateDirectory(Path.Combine(Ui.Install, "Data", "出品A"))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub()
                   Dim form As New AuctionMagicManager.MainForm()
                   form.Show()
                   Assert.True(Ui.WaitFor(Function() form.Text.EndsWith(" FreeEdition")))
                   Assert.Equal("フリー", File.ReadAllText(Path.Combine(Ui.Install, "Regist.dat")))
                   Dim tree As TreeView = CType(Ui.Get(form, "TreeView1"), TreeView)
                   Assert.Equal(New String() {"一括出品データ", "終了オークション", "終了オークション（落札者なし）", "出品中オークション"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                   Assert.Equal(New String() {"全てのオークション", "出品A"}, tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub RegistrationToolOpensItsForm()
        Ui.Run(Sub()
                   Dim form As New ShareRegist.Regist()
                   form.Show()
                   Assert.True(Ui.WaitFor(Function() form.Visible))
                   Assert.Equal("おまかせ君", CType(Ui.Get(form, "Product"), Control).Text)
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub
End Class
