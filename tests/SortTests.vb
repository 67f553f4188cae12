' Sorting the manager's lists by a column header: numbers, prices, remaining times and dates compare
' as numbers, the other columns as text, and a second click turns the order round.
Public Class SortTests
    ''' <summary>
    ''' Each test starts with an empty Data folder and no licence file, then writes setting.xml with
    ''' the account seller / secret for the manager to read.
    ''' </summary>
    Public Sub New()
        Ui.Reset()
        Ui.FreshData()
        Fixtures.WriteSetting("seller", "secret")
    End Sub

    ''' <summary>
    ''' Calls the list's own OnColumnClick by name, as a header click would, then reads that
    ''' column's cells from top to bottom; a second call on the same column gives the reverse order,
    ''' as the ended-list test checks.
    ''' </summary>
    Private Shared Function SortBy(ByVal lv As ListView, ByVal column As Integer) As String()
        Ui.Call(lv, "OnColumnClick", New ColumnClickEventArgs(column))
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(column).Text).ToArray()
    End Function

    ' Selects the tree node of a list, which shows that list (Mono sorts only a list that is shown).
    Private Shared Sub Show(ByVal form As Form, ByVal node As Integer)
        Dim tree As TreeView = CType(Ui.Get(form, "TreeView1"), TreeView)
        tree.SelectedNode = tree.Nodes(node)
    End Sub

    Private Shared Sub AddRows(ByVal lv As ListView, ByVal rows As String()())
        For Each r As String() In rows
            lv.Items.Add(New ListViewItem(r))
        Next
    End Sub

    <Fact>
    Public Sub SellingListSortsPricesBidsAndRemainingTimesAsNumbersAndTitlesAsText()
        Ui.Run(Sub()
                   Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                   Dim lv As ListView = CType(Ui.Get(form, "ListView4"), ListView)
                   ' Column 2 must sort by value, 300 < 1,500 < 12,000, although as text "1,500 円"
                   ' would come first; column 7 must give 5, 7, 12, where text order would give
                   ' 12, 5, 7.
                   AddRows(lv, {
                       New String() {"b100", "くつ", "12,000 円", "10", "x", "2 日", "1", "5", "0"},
                       New String() {"a200", "かばん", "300 円", "-", "y", "5 時間", "1", "12", "3"},
                       New String() {"c300", "あめ", "1,500 円", "2", "z", "30 分", "1", "7", "1"}})
                   ' Rows are added before the list is shown; node 3 is 出品中オークション in the tree
                   ' order that StartTests checks.
                   Show(form, 3)
                   Assert.Equal(New String() {"300 円", "1,500 円", "12,000 円"}, SortBy(lv, 2))
                   ' The expected order puts 10 before 2 and the "-" cell last.
                   Assert.Equal(New String() {"10", "2", "-"}, SortBy(lv, 3))
                   ' 30 minutes, then 5 hours, then 2 days, so the units must be read as lengths
                   ' of time rather than compared as text.
                   Assert.Equal(New String() {"30 分", "5 時間", "2 日"}, SortBy(lv, 5))
                   Assert.Equal(New String() {"くつ", "かばん", "あめ"}, SortBy(lv, 1))
                   Assert.Equal(New String() {"5", "7", "12"}, SortBy(lv, 7))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub

    <Fact>
    Public Sub EndedListSortsEndDatesInTimeOrder()
        Ui.Run(Sub()
                   Dim form As AuctionMagicManager.MainForm = Fixtures.OpenManager()
                   Dim lv As ListView = CType(Ui.Get(form, "ListView2"), ListView)
                   AddRows(lv, {
                       New String() {"a1", "t1", "100 円", "12月 1日 9時 5分", "u", "", "0", "0"},
                       New String() {"a2", "t2", "100 円", "11月 30日 23時 59分", "u", "", "0", "0"},
                       New String() {"a3", "t3", "100 円", "12月 1日 10時 0分", "u", "", "0", "0"}})
                   Show(form, 1)
                   ' As text "12月 1日 10時" would sort before "12月 1日 9時", so a pass here means the
                   ' month, day, hour and minute are compared as a time.
                   Assert.Equal(New String() {"11月 30日 23時 59分", "12月 1日 9時 5分", "12月 1日 10時 0分"}, SortBy(lv, 3))
                   Assert.Equal(New String() {"12月 1日 10時 0分", "12月 1日 9時 5分", "11月 30日 23時 59分"}, SortBy(lv, 3))
                   form.Close()
               End Sub)
        Assert.Empty(Ui.Errors)
    End Sub
End Class
