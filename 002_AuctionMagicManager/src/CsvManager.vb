Imports System
Imports System.IO
Imports System.Text
Imports System.Data
Imports System.ComponentModel
Imports System.Web
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Security.Cryptography
Imports AxSHDocVw

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Delegate Sub NoParamDelegate()

#Region "オークション一覧、検索結果一覧、予約投稿一覧のコントロールイベント"
    'チェックマーク切替ごとの操作(選択してるオークション数の設定)
    Private Sub ListView_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView2.ItemCheck, ListView3.ItemCheck, ListView4.ItemCheck
        Try
            ' ItemCheck is raised before the check state changes, so CheckedItems still holds the
            ' old count, and the new one is computed by adding or removing one. For example, with
            ' 3 of 10 rows checked, checking another row shows 4/10. Any error while building the
            ' text is ignored, and the status bar keeps its old text.
            If e.NewValue = CheckState.Checked Then
                StatusBarPanel1.Text = "選択しているオークション：" + (CType(sender, ListView).CheckedItems.Count + 1).ToString + "/" + CType(sender, ListView).Items.Count.ToString + "個"
            Else
                StatusBarPanel1.Text = "選択しているオークション：" + (CType(sender, ListView).CheckedItems.Count - 1).ToString + "/" + CType(sender, ListView).Items.Count.ToString + "個"
            End If
        Catch ex As Exception
        End Try
    End Sub
    'ダブルクリックでオークションを開く
    Private Sub MenuItem25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick, ListView3.DoubleClick, MenuItem25.Click
        ' ListView2 is tested before ListView3, so when both are visible only ListView2's
        ' selection is used. The first column of the selected row is appended to the auction page
        ' address. With no row selected, nothing happens.
        If ListView2.Visible = True And ListView2.SelectedItems.Count = 1 Then
            AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" & ListView2.SelectedItems(0).SubItems(0).Text)
        ElseIf ListView2.Visible = True And ListView2.SelectedItems.Count > 1 Then
            MessageBox.Show("複数のオークションを同時に開くことはできません。", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf ListView3.Visible = True And ListView3.SelectedItems.Count = 1 Then
            AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" & ListView3.SelectedItems(0).SubItems(0).Text)
        ElseIf ListView3.Visible = True And ListView3.SelectedItems.Count > 1 Then
            MessageBox.Show("複数のオークションを同時に開くことはできません。", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    'ダブルクリックでオークションを開く
    Private Sub MenuItem27_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView4.DoubleClick, MenuItem27.Click
        ' The first column of the selected row is taken as the auction ID and appended to the page
        ' address. With nothing selected, the handler does nothing.
        If ListView4.SelectedItems.Count = 1 Then
            AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" & ListView4.SelectedItems(0).SubItems(0).Text)
        ElseIf ListView4.SelectedItems.Count > 1 Then
            MessageBox.Show("複数のオークションを同時に開くことはできません。", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    'カラムヘッダクリック時の動作(ソート)
    Private Sub ListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick, ListView2.ColumnClick, ListView3.ColumnClick, ListView4.ColumnClick
        ' Sorting is refused while BrowserFlag contains getDetailData, so rows are not reordered
        ' while that fetch is still running.
        If (BrowserFlag.IndexOf("getDetailData") <> -1) Then
            MessageBox.Show("アクセス数の取得中はソート機能が利用できません。")
            Exit Sub
        End If
        Dim ListView As ListView = CType(sender, ListView)
        ' Sorting is one form-level field shared by all four lists and all columns. Each click
        ' flips it, whichever column or list was clicked last. The first click on a new column can
        ' therefore sort it descending.
        If Sorting = Windows.Forms.SortOrder.Ascending Then
            Sorting = System.Windows.Forms.SortOrder.Descending
        Else
            Sorting = System.Windows.Forms.SortOrder.Ascending
        End If
        Dim Comparer As New Comparer(e.Column, Sorting)
        ' Assigning a new sorter makes the ListView sort its rows at once, using the clicked
        ' column and the order chosen above.
        ListView.ListViewItemSorter = Comparer
    End Sub
#End Region

    '最新の状態に更新
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ReloadFolders()
    End Sub
    'オークション一覧のダブルクリック(データ一覧をブラウザで開く)
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick, MenuItem39.Click
        If ListView1.SelectedItems.Count = 1 Then
            ' A listing file that can't be read is told of, and the program goes on.
            Try
                ' The data file path is Data\<second column>\<first column>.amx. The file's
                ' contents are turned into HTML and written to one shared Buffer.html in
                ' Shift_JIS, replacing the previous contents (append is False). The browser is
                ' then pointed at that file.
                Using buf As New StreamWriter(Directory & "\Data\" & "Buffer.html", False, Encoding.GetEncoding("Shift_JIS"))
                    buf.Write(MakeHtml(LoadSellingData(Directory & "\Data\" & ListView1.SelectedItems(0).SubItems(1).Text & "\" & ListView1.SelectedItems(0).SubItems(0).Text & ".amx")))
                End Using
            Catch ex As Exception
                MessageBox.Show("データファイルの読み込み時にエラーが発生しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ' The browser is navigated only after the Using block has closed the writer, so the
            ' whole page is on disk when it is loaded.
            AxWebBrowser1.Navigate(Directory & "\Data\" & "Buffer.html")
        ElseIf ListView1.SelectedItems.Count > 1 Then
            MessageBox.Show("複数のオークションを同時に開くことはできません。", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
    End Sub
    'ローカルフォルダを開く
    Private Sub MenuItem43_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        ' The Data folder is opened with the shell's default handler for folders.
        System.Diagnostics.Process.Start(Directory & "\Data\")
    End Sub
    'フォームがクロースされる時
    Private Sub MainForm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveFormsInfo()
    End Sub
    '文字列をデスクトリプトする
    Private Function DecryptString(ByVal str As String, ByVal key As String) As String
        ' Both the DES key and the IV are made from the same UTF-8 bytes of key, each resized to
        ' the length DES expects. The input must be Base64; decrypted bytes are read back as
        ' UTF-8. A wrong key or bad padding makes the read throw, and nothing here catches it.
        Dim dcs As CryptoStream
        'DESオブジェクトを作成する
        'キーを決定する
        Dim des As New DESCryptoServiceProvider
        'キーを設定する
        Dim bs As Byte()
        bs = System.Text.Encoding.UTF8.GetBytes(key)
        des.Key = ResizeBytesArray(bs, des.Key.Length)
        des.IV = ResizeBytesArray(bs, des.IV.Length)
        'デコードする
        Dim bsout As Byte() = Convert.FromBase64String(str)
        Dim msIn As New IO.MemoryStream(bsout)
        Dim desdecry As ICryptoTransform = des.CreateDecryptor()
        'デコードストリームを作成
        dcs = New CryptoStream(msIn, desdecry, CryptoStreamMode.Read)
        'デコードされた文字列を取得
        Dim strout As String
        Dim srout As New IO.StreamReader(dcs, System.Text.Encoding.UTF8)
        strout = srout.ReadToEnd()
        'リソースを開放する
        srout.Close()
        dcs.Close()
        msIn.Close()
        bsout = Nothing
        des = Nothing
        bs = Nothing
        msIn = Nothing
        desdecry = Nothing
        dcs = Nothing
        srout = Nothing

        Return strout
    End Function
    'byte配列を指定された長さに変更する
    Private Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        Dim newBytes(newSize - 1) As Byte
        Dim i As Integer, j As Integer
        ' When the source is shorter, its bytes are copied to the front and the rest stays zero.
        ' For example, a 5-byte key resized to 8 keeps its 5 bytes and ends with 3 zero bytes.
        If bytes.Length < newSize Then
            'もとの配列のほうが短い時
            For i = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next i
        Else
            'Xorをとりながら短いほうへコピーする
            j = 0
            For i = newSize To bytes.Length - 1
                newBytes(j) = CType(newBytes(j) Xor bytes(i), Byte)
                j += 1
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next i
        End If
        Return newBytes
    End Function
    'おまかせ君一括登録を起動する
    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim proc As System.Diagnostics.Process
        ' The converter is looked for next to the program under Directory. Its single argument
        ' depends on Edition: either (day × month × year) mod 50, which is always 0 to 49, or the
        ' fixed text 50. For example, on day 12 of month 3 of 2024, 12 × 3 × 2024 = 72864, and
        ' 72864 mod 50 = 14.
        If File.Exists(Directory & "\CsvConverter.exe") Then
            If Edition = True Then
                'CSVコンバータープロセスを起動する
                proc = System.Diagnostics.Process.Start((Directory + "\CsvConverter.exe"), ((Now.Day * Now.Month * Now.Year) Mod 50).ToString)
            Else
                'CSVコンバータープロセスを起動する
                proc = System.Diagnostics.Process.Start((Directory + "\CsvConverter.exe"), "50")
            End If
            ' If Start returns no process, or wiring the event fails, the handler quits silently.
            ' The folder tree is then not reloaded when the converter closes.
            Try
                'Exitedイベントが発生するようにする
                proc.EnableRaisingEvents = True
                ' Exited is raised on the window's thread, where the folder tree may be reloaded.
                proc.SynchronizingObject = Me
                'イベントハンドラの追加
                AddHandler proc.Exited, AddressOf CsvConverter_Exited
            Catch ex As Exception
                Exit Sub
            End Try
        Else
            MessageBox.Show("おまかせ君一括登録ツールが見つかりません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    'CSVコンバーターが終了した後に行う事
    Private Sub CsvConverter_Exited(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs when the converter process ends. Because SynchronizingObject is the form, it runs
        ' on the form's thread.
        ReloadFolders()
    End Sub
    'レジストを起動
    Private Sub MenuItem45_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem45.Click
        If File.Exists(Directory & "\Regist.exe") Then
            System.Diagnostics.Process.Start(Directory & "\Regist.exe")
        Else
            MessageBox.Show("レジストツールが見つかりません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Exit Sub
    End Sub
    'おまかせ君エディタ起動
    Private Sub MenuItem47_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem47.Click
        If File.Exists(Directory & "\AuctionMagic.exe") Then
            System.Diagnostics.Process.Start(Directory & "\AuctionMagic.exe")
        Else
            MessageBox.Show("おまかせ君エディターが見つかりません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    '一括出品データのカテゴリを削除する
    Private Sub MenuItem46_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem46.Click
        Dim result As DialogResult
        Try
            'treeview削除選択出来る条件を設定
            If TreeView1.SelectedNode.Parent.Text = "一括出品データ" Then
                If TreeView1.SelectedNode.Text = "全てのオークション" Then
                    MessageBox.Show("表示中のカテゴリは分類カテゴリではありません。" & vbCrLf & "全てのオークション以外のカテゴリを選択して下さい。", "エラー")
                    Exit Sub
                End If
                Try
                    'ディレクトリの削除
                    If System.IO.Directory.Exists(Directory & "\Data\" & TreeView1.SelectedNode.Text) Then
                        result = MessageBox.Show("「" & TreeView1.SelectedNode.Text & "」を削除しますか？", _
                            "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button2)
                        If result = DialogResult.Yes Then

                            ' The folder is deleted with everything in it (recursive True). The
                            ' list is cleared and the tree node removed only after this call
                            ' returns, so a failed delete leaves the tree and list as they were.
                            System.IO.Directory.Delete(Directory & "\Data\" & TreeView1.SelectedNode.Text, True)

                            'リストビューに登録されている項目を削除する
                            ListView1.Items.Clear()

                            TreeView1.SelectedNode.Remove()
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show("指定された分類カテゴリのデータディレクトリの削除に失敗しました。", "エラー")
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show("表示中のカテゴリは分類カテゴリではありません。" & vbCrLf & "一括出品データの下の階層のカテゴリを選択して下さい。", "エラー")
        End Try
    End Sub
    'フォームめいんふぉ初期化
    Private Sub MenuItem49_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem49.Click
        Dim result As DialogResult
        result = MessageBox.Show("フォームサイズの設定を初期化しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If result <> DialogResult.Yes Then
            Exit Sub
        End If
        Try
            ' Deleting the settings file may fail, and that failure is ignored. The Finally block
            ' still replaces FormsInfo with a fresh instance, so the in-memory settings are reset
            ' either way.
            File.Delete(Application.StartupPath & "\Data\FormsSetting.xml")
        Catch ex As Exception

        Finally
            FormsInfo = New FormsInfo
        End Try
    End Sub
    'ポップアップブラウザが立ち上がったときの操作
    Private Sub AxWebBrowser1_NewWindow2(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow2Event) Handles AxWebBrowser1.NewWindow2
        ' Handing the popup this control's own Application object makes the new window open inside
        ' the embedded browser instead of a separate window. RegisterAsBrowser lets it be found as
        ' a target for such requests.
        If (e.cancel = False) Then
            e.ppDisp = AxWebBrowser1.Application
            AxWebBrowser1.RegisterAsBrowser = True
        End If
    End Sub
    'ポップアップブラウザが立ち上がったときの操作
    Private Sub AxWebBrowser1_NewWindow3(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow3Event) Handles AxWebBrowser1.NewWindow3
        ' The requested popup URL is loaded in the same embedded browser.
        AxWebBrowser1.Navigate(e.bstrUrl)
    End Sub
    Private Sub MenuItem50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem50.Click
        Dim dialog As New SearchForm
        Dim keywords As String()
        ' Keywords are ANDed against the second column of ListView4. A row stays checked only if
        ' it contains every non-empty keyword. Empty keywords are skipped, so an all-empty search
        ' checks every row. Rows that fail are unchecked, and each change raises ItemCheck, which
        ' updates the status bar count.
        If dialog.ShowDialog = DialogResult.OK Then
            keywords = dialog.GetKeywords
            For Each item As ListViewItem In Me.ListView4.Items
                Dim matches As Boolean = True
                For Each key As String In keywords
                    If key <> "" Then
                        If item.SubItems(1).Text.IndexOf(key) = -1 Then
                            matches = False
                            Exit For
                        End If
                    End If
                Next
                item.Checked = matches
            Next
        End If
        dialog.Dispose()
    End Sub
End Class
''' <summary>
''' Plain public fields describing one listing, with no behaviour of their own. The picture arrays,
''' declared with upper bound 2, hold three entries each (indices 0 to 2).
''' </summary>
Public Class SellingData
    Public CategoryCode As String
    Public CategoryUrl As String
    Public Title As String
    Public AutoBr As Boolean
    Public Description As String
    Public PicturePath(2) As String
    Public PictureComment(2) As String
    Public Quantity As Integer
    Public StartPrice As Integer
    Public BidOrBuyPrice As Integer
    Public Offer As Boolean
    Public Duration As Integer
    Public isNewDuration As Boolean = False
    Public ClosingTime As Integer
    Public numResubmit As Integer
    Public minBidRating As Boolean
    Public badRatingRatio As Boolean
    Public bidCreditLimit As Boolean
    Public AutoExtension As Boolean
    Public CloseEarly As Boolean
    Public ypmOK As Boolean
    Public aspj1 As Boolean
    Public aspj2 As Boolean
    Public aspj3 As Boolean
    Public aspj4 As Boolean
    Public aspj8 As Boolean
    Public aspj9 As Boolean
    Public aspj10 As Boolean
    Public aspj11 As Boolean
    Public bkname6 As Boolean
    Public bkname7 As Boolean
    Public bkname8 As Boolean
    Public bkname9 As Boolean
    Public bkname10 As Boolean
    Public paymethod1 As Boolean
    Public paymethod2 As Boolean
    Public paymethod3 As Boolean
    Public paymethod4 As Boolean
    Public shipping As Integer
    Public shiptime As Integer
    Public ItemStatus As Integer
    Public StatusComment As String
    Public RetPolicy As Integer
    Public RetComment As String
    Public ItemSize As Integer
    Public ItemWeight As Integer
    Public hakoboon As Boolean
    Public ship1 As Boolean
    Public ship2 As Boolean
    Public ship3 As Boolean
    Public ship4 As Boolean
    Public ship5 As Boolean
    Public ship6 As Boolean
    Public ship7 As Boolean
    Public ship8 As Boolean
    Public ship9 As Boolean
    Public ship10 As Boolean
    Public shiplist7 As Integer
    Public shiplist8 As Integer
    Public shiplist9 As Integer
    Public shiplist10 As Integer
    Public shipval1 As String
    Public shipval2 As String
    Public shipval3 As String
    Public shipval4 As String
    Public shipval5 As String
    Public shipval6 As String
    Public shipval7 As String
    Public shipval8 As String
    Public shipval9 As String
    Public shipval10 As String
    Public loc_cd As Integer
    Public city As String
    Public intlOK As Boolean
    Public featuredAmount As String
    Public boldSelected As Boolean
    Public highlightlistingSelected As Boolean
    Public wrappingSelected As Boolean
    Public ReservePrice As String
    Public affiliate As Boolean

End Class
Public Class StringControl
    ''' <summary>
    ''' Returns the text between the first key1 and the next key2 after it. It returns an empty
    ''' string when key1 is missing, key2 is missing, or nothing lies between them. For example,
    ''' "a[b]c" with "[" and "]" gives "b": startIndex is 2 and endIndex is 3.
    ''' </summary>
    Public Shared Function GetBetween(ByVal src As String, ByVal key1 As String, ByVal key2 As String) As String
        Dim startIndex As Integer
        Dim endIndex As Integer
        If src.IndexOf(key1) = -1 Then Return ""
        startIndex = src.IndexOf(key1) + key1.Length
        endIndex = src.IndexOf(key2, startIndex)
        If startIndex <> -1 And endIndex > startIndex Then Return src.Substring(startIndex, endIndex - startIndex)
        Return ""
    End Function
    ''' <summary>
    ''' Works like GetBetween but also cuts src so it starts at the closing key2. Repeated calls
    ''' therefore walk through the text. For example, "[x][y]" gives "x" and leaves "][y]"; the next
    ''' call gives "y". When nothing is found, src is left unchanged.
    ''' </summary>
    Public Shared Function GetBetween2(ByRef src As String, ByVal key1 As String, ByVal key2 As String) As String
        Dim startIndex As Integer
        Dim endIndex As Integer
        If src.IndexOf(key1) = -1 Then Return ""
        startIndex = src.IndexOf(key1) + key1.Length
        endIndex = src.IndexOf(key2, startIndex)
        If startIndex <> -1 And endIndex > startIndex Then
            GetBetween2 = src.Substring(startIndex, endIndex - startIndex)
            src = src.Substring(endIndex)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Cuts src to the text after the first key1 and also returns it. If key1 is absent, src is
    ''' returned unchanged. For example, "ab&lt;t&gt;cd" with "&lt;t&gt;" becomes "cd".
    ''' </summary>
    Public Shared Function DeleteHead(ByRef src As String, ByVal key1 As String) As String
        If src.IndexOf(key1) <> -1 Then
            src = src.Substring(src.IndexOf(key1) + key1.Length)
        End If
        Return src
    End Function
    ''' <summary>
    ''' Cuts only one character past the start of key1, so a multi-character key keeps all but its
    ''' first character. For example, "ab&lt;t&gt;cd" with "&lt;t&gt;" becomes "t&gt;cd".
    ''' </summary>
    Public Shared Function DeleteHead2(ByRef src As String, ByVal key1 As String) As String
        If src.IndexOf(key1) <> -1 Then
            src = src.Substring(src.IndexOf(key1) + 1)
        End If
        Return src
    End Function
End Class
Public Class ListRow
    ' A copy of a list row whose cells are its own. Under Mono a Clone's cells keep the layout of the
    ' row they came from, so they are drawn where that row stands in its own list.
    Public Shared Function Copy(ByVal source As ListViewItem) As ListViewItem
        Dim row As New ListViewItem(source.Text)
        row.ForeColor = source.ForeColor
        row.BackColor = source.BackColor
        row.UseItemStyleForSubItems = source.UseItemStyleForSubItems
        ' Sub-item 0 is the row's own text, already given to the constructor, so copying starts at
        ' index 1. Each cell keeps its text, colours and font. Tag is shared by reference, not
        ' duplicated.
        For i As Integer = 1 To source.SubItems.Count - 1
            row.SubItems.Add(source.SubItems(i).Text, source.SubItems(i).ForeColor, source.SubItems(i).BackColor, source.SubItems(i).Font)
        Next
        row.Tag = source.Tag
        row.Checked = source.Checked
        Return row
    End Function
    ' Takes off the parent list each checked row whose copy in a dialog's rows is marked 成功 in the
    ' status column. A row that failed, or was taken off the dialog before the start, stays.
    Public Shared Sub RemoveDone(ByVal parent As ListView, ByVal rows As ListView, ByVal status As Integer)
        ' Rows are matched to the parent by their first-column text. Exit For is needed because
        ' removing an item while enumerating CheckedItems would break the enumeration. When
        ' several checked rows share the same text, one success removes only the first of them.
        For Each row As ListViewItem In rows.Items
            If row.SubItems(status).Text = "成功" Then
                For Each source As ListViewItem In parent.CheckedItems
                    If source.Text = row.Text Then
                        source.Remove()
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub
End Class
''' <summary>
''' AutoDispatch exposes the class through IDispatch. That lets the browser read the DispId-tagged
''' DispidAmbientDlcontrol below as an ambient property.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDispatch)> _
Public Class BrowserWrapper
    Inherits System.Windows.Forms.Control
    Implements IOleClientSite
    Public AxWebBrowser As AxSHDocVw.AxWebBrowser
    Private ImageEnable As Boolean = False
    Private FrameEnable As Boolean = True
    ''' <summary>
    ''' The dispatch ID through which the browser asks its client site for download-control flags.
    ''' </summary>
    Private Const DISPID_AMBIENT_DLCONTROL As Integer = -5512
    Sub New(ByVal WebBrowser As AxSHDocVw.AxWebBrowser)
        AxWebBrowser = WebBrowser
        ' Becoming the browser's client site makes the browser ask this object for ambient
        ' properties. The immediate notification then makes it read the current flags at once.
        CType(AxWebBrowser.GetOcx(), IOleObject).SetClientSite(Me)
        Call OnAmbientPropertyChanged()
    End Sub
    ''' <summary>
    ''' The remaining client-site members only satisfy the interface. Apart from GetContainer
    ''' returning this object, they do nothing.
    ''' </summary>
    Private Sub IOleClientSite_GetContainer(ByRef ppContainer As Object) Implements IOleClientSite.GetContainer
        ppContainer = Me
    End Sub
    Private Sub IOleClientSite_GetMoniker(ByVal dwAssign As Integer, ByVal dwWhichMoniker As Integer, ByRef ppmk As Object) Implements IOleClientSite.GetMoniker
    End Sub
    Private Sub IOleClientSite_OnShowWindow(ByVal fShow As Boolean) Implements IOleClientSite.OnShowWindow
    End Sub
    Private Sub IOleClientSite_RequestNewObjectLayout() Implements IOleClientSite.RequestNewObjectLayout
    End Sub
    Private Sub IOleClientSite_SaveObject() Implements IOleClientSite.SaveObject
    End Sub
    Private Sub IOleClientSite_ShowObject() Implements IOleClientSite.ShowObject
    End Sub
    ''' <summary>
    ''' Each switch stores its flag and then tells the browser the property changed, so the new
    ''' setting applies to later downloads without rebuilding the control.
    ''' </summary>
    Sub ImageOn()
        ImageEnable = True
        Call OnAmbientPropertyChanged()
    End Sub
    Sub ImageOff()
        ImageEnable = False
        Call OnAmbientPropertyChanged()
    End Sub
    Sub FrameOn()
        FrameEnable = True
        Call OnAmbientPropertyChanged()
    End Sub
    Sub FrameOff()
        FrameEnable = False
        Call OnAmbientPropertyChanged()
    End Sub
    Sub Recall()
        Call OnAmbientPropertyChanged()
    End Sub
    ''' <summary>
    ''' After Release, OnAmbientPropertyChanged has no browser to call. The switches and Recall must
    ''' therefore not be used again.
    ''' </summary>
    Sub Release()
        AxWebBrowser = Nothing
    End Sub
    <DispId(DISPID_AMBIENT_DLCONTROL)> Function DispidAmbientDlcontrol() As Integer
        ' ImageEnable takes precedence: FrameEnable is consulted only when images are off. That
        ' gives three possible flag values.
        If ImageEnable Then
            Return 1073741840
        ElseIf FrameEnable Then
            Return 1073743360
        Else
            Return 1073747456
        End If
    End Function
    Private Sub OnAmbientPropertyChanged()
        CType(AxWebBrowser.Application, IOleControl).OnAmbientPropertyChange(DISPID_AMBIENT_DLCONTROL)
    End Sub
End Class
''' <summary>
''' How Comparer compares a column's texts: as text, or as numbers, prices, times and dates.
''' </summary>
Public Enum ComparisonMode
    [String]
    Number
End Enum
''' <summary>
''' Sorts ListView rows by the text of one column, as IComparer for ListViewItemSorter. Columns 0, 1
''' and 4 compare as text. Every other column is turned into a Long and compared as a number, and
''' Descending reverses the result.
''' </summary>
Public Class Comparer
    Implements System.Collections.IComparer
    Public ComparisonMode As ComparisonMode
    Private Column As Integer
    Public SortOrder As SortOrder
    Public Sub New(ByVal Column As Integer, ByVal sortOrder As SortOrder)
        Me.Column = Column
        Me.SortOrder = sortOrder
        If Column < 2 Or Column = 4 Then
            Me.ComparisonMode = AuctionMagicManager.ComparisonMode.String
        Else
            Me.ComparisonMode = AuctionMagicManager.ComparisonMode.Number
        End If
    End Sub
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Compare = 0
        ' SortOrder None, or anything that is not a ListViewItem, compares as equal.
        If SortOrder = SortOrder.None Then Exit Function
        If Not (TypeOf x Is ListViewItem) Then Exit Function
        If Not (TypeOf y Is ListViewItem) Then Exit Function

        Dim itemX As ListViewItem = CType(x, ListViewItem)
        Dim itemY As ListViewItem = CType(y, ListViewItem)

        Dim s1 As String = itemX.SubItems(Column).Text
        Dim s2 As String = itemY.SubItems(Column).Text

        Select Case Me.ComparisonMode
            Case AuctionMagicManager.ComparisonMode.Number
                Try
                    ' Only s1 is checked for 月. If s1 holds a date and s2 does not, parsing s2
                    ' throws and the pair counts as equal.
                    If s1.IndexOf("月") <> -1 Then
                        s1 = TimetoString(s1)
                        s2 = TimetoString(s2)
                    Else
                        ' Unit suffixes are replaced by digit padding so that longer units give
                        ' bigger numbers. For example, "1,200 円" becomes 1200, "5 時間" becomes 500,
                        ' "3 日" becomes 30000, and a lone "-" becomes 0.
                        s1 = Replace(s1, ",", "")
                        s1 = Replace(s1, "-", "0")
                        s1 = Replace(s1, " 円", "")
                        s1 = Replace(s1, " 分", "")
                        s1 = Replace(s1, " 時間", "00")
                        s1 = Replace(s1, " 日", "0000")
                        s2 = Replace(s2, ",", "")
                        s2 = Replace(s2, "-", "0")
                        s2 = Replace(s2, " 円", "")
                        s2 = Replace(s2, " 分", "")
                        s2 = Replace(s2, " 時間", "00")
                        s2 = Replace(s2, " 日", "0000")
                    End If
                    Dim i1 As Long = Long.Parse(s1)
                    Dim i2 As Long = Long.Parse(s2)
                    Compare = i1.CompareTo(i2)
                Catch ex As Exception
                    Compare = 0
                End Try

            Case AuctionMagicManager.ComparisonMode.String
                Compare = String.Compare(s1, s2)

        End Select
        If SortOrder = SortOrder.Descending Then Compare = -Compare
    End Function
    ''' <summary>
    ''' Builds one digit string: a year (or "00" when there is none), followed by two-digit month,
    ''' day, hour and minute. For example, "3月 5日 14時 7分" gives "0003051407", and "2024年 3月 5日 14時
    ''' 7分" gives "202403051407". The keys 年, 月, 日 and 時 must each be followed by a space, or the
    ''' Substring arithmetic fails.
    ''' </summary>
    Function TimetoString(ByVal time As String) As String
        Dim number As Integer
        Dim digits As String
        If time.IndexOf("年 ") <> -1 Then
            digits = time.Substring(0, time.IndexOf("年 "))
        Else
            digits = "00"
        End If
        If time.IndexOf("年 ") <> -1 Then
            number = Integer.Parse(time.Substring(time.IndexOf("年 ") + 2, time.IndexOf("月 ") - time.IndexOf("年 ") - 2))
            If number < 10 Then
                digits &= "0" & number.ToString
            Else
                digits &= number.ToString
            End If
        Else
            number = Integer.Parse(time.Substring(0, time.IndexOf("月 ")))
            If number < 10 Then
                digits &= "0" & number.ToString
            Else
                digits &= number.ToString
            End If
        End If
        number = Integer.Parse(time.Substring(time.IndexOf("月 ") + 2, time.IndexOf("日 ") - time.IndexOf("月 ") - 2))
        If number < 10 Then
            digits &= "0" & number.ToString
        Else
            digits &= number.ToString
        End If
        number = Integer.Parse(time.Substring(time.IndexOf("日 ") + 2, time.IndexOf("時 ") - time.IndexOf("日 ") - 2))
        If number < 10 Then
            digits &= "0" & number.ToString
        Else
            digits &= number.ToString
        End If
        number = Integer.Parse(time.Substring(time.IndexOf("時 ") + 2, time.IndexOf("分") - time.IndexOf("時 ") - 2))
        If number < 10 Then
            digits &= "0" & number.ToString
        Else
            digits &= number.ToString
        End If
        Return digits
    End Function
End Class
''' <summary>
''' PayMethod, declared with upper bound 3, holds four entries. BankName, ShipName and ShipLink hold
''' ten each (indices 0 to 9).
''' </summary>
Public Class SettingData
    Public UserID As String
    Public Password As String
    Public PayMethod(3) As String
    Public BankName(9) As String
    Public ShipName(9) As String
    Public ShipLink(9) As String
    Public CheckEndingConfirm As Boolean
    Public CheckFinalConfirm As Boolean
End Class
