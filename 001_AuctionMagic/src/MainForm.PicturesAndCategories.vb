' Manages a listing's pictures, its category choice through embedded browsers, a saved category
' list and the XML save and load of a whole listing. Pictures are kept in a list view whose second
' column holds a position number and third column a file path, and choosing a row previews that
' file. Category picking is split across calls: CategoryAnalysis pulls a category code out of a
' submit URL into CodeBuf and UrlBuf and asks the second browser for its name, and CategoryListAdd
' later reads those same two fields. The add and delete handlers rewrite category.dat after each
' change, and LoadCategory reads it back in the same "<>"-separated Shift_JIS format. A
' SellingData object is written or read with XmlSerializer, and InputSellingData copies its fields
' into the form's controls.
Imports System.IO
Imports System.Xml.Serialization
Imports AxSHDocVw


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Webブラウザのフラグ

    '--[個別部品登録]----------------------------------------------------------------------------------

    '画像一覧に行追加ボタンクリック時の処理
    Private Sub PictureAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureAdd.Click

        ' A count above 2 means three rows are already present, so a fourth file is refused before
        ' any dialog opens.
        If Me.PictureList.Items.Count > 2 Then
            MessageBox.Show("3つの画像ファイルがすでに読み込まれています。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        '前回のファイル名を削除
        PicOpenDialog.FileName = ""
        'ダイアログボックスを表示
        If PicOpenDialog.ShowDialog() = DialogResult.Cancel Then Exit Sub

        ' After a confirmed dialog the name is normally set, but an empty name is still skipped
        ' silently.
        If PicOpenDialog.FileName.Length > 0 Then
            Dim fi As New System.IO.FileInfo(PicOpenDialog.FileName)
            ' Empty files are refused, and the limit is strict, so a file of exactly 3145728 bytes
            ' is rejected too.
            If fi.Exists = True AndAlso fi.Length > 0 And fi.Length < 3145728 Then 'ファイルサイズ3MB以下
                ' The row is added first and its number read afterwards, so Count already includes
                ' the new row: with two rows present, the new one is numbered "3".
                Me.PictureList.Items.Add(Nothing, 0).SubItems.AddRange(New String() {CStr(Me.PictureList.Items.Count), PicOpenDialog.FileName})
                ' Selecting the new row raises the selection-changed handler, which previews the
                ' picture just added.
                Me.PictureList.Items(Me.PictureList.Items.Count - 1).Selected = True
            Else
                MessageBox.Show("画像ファイルが見つからないか、ファイルサイズが3MBの上限を超えています。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
    End Sub

    '画像一覧から行削除ボタンクリック時の処理
    Private Sub PictureDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureDel.Click

        ' Short is enough because the list never holds more than three rows.
        Dim I As Short

        ' With no row selected there is nothing to remove, so the handler only beeps.
        If Me.PictureList.SelectedItems.Count = 0 Then
            Beep()
            Exit Sub
        End If

        Me.PictureList.Items.RemoveAt(Me.PictureList.SelectedItems(0).Index)
        ' The preview is cleared because the removed row may be the one on display.
        Me.PictureBox.Image = Nothing

        ' Numbers are rewritten from 1 so they stay consecutive: removing row 2 of 3 turns the
        ' remaining "1","3" into "1","2".
        With Me.PictureList
            For I = 0 To .Items.Count - 1
                .Items(I).SubItems(1).Text = CStr(I + 1)
            Next
        End With
    End Sub

    '画像一覧から行を上へ移動
    Private Sub PictureUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureUp.Click

        Dim buf As String

        If Me.PictureList.SelectedItems.Count = 0 Then
            Beep()
            Exit Sub
        End If

        With Me.PictureList
            ' The top row can't move up, so nothing happens for index 0.
            If Not .SelectedItems(0).Index = 0 Then
                ' Only the path column is swapped, and the number column stays in place, so
                ' numbers keep following row position. Selecting row index 1 swaps the paths of
                ' rows 0 and 1 and then selects row 0, which shows its new picture in the preview.
                buf = .Items(.SelectedItems(0).Index).SubItems(2).Text
                .Items(.SelectedItems(0).Index).SubItems(2).Text = .Items(.SelectedItems(0).Index - 1).SubItems(2).Text
                .Items(.SelectedItems(0).Index - 1).SubItems(2).Text = buf
                .Items(.SelectedItems(0).Index - 1).Selected = True
            End If
        End With
    End Sub

    '画像一覧から行を下へ移動
    Private Sub PictureDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureDown.Click

        Dim buf As String

        If Me.PictureList.SelectedItems.Count = 0 Then
            Beep()
            Exit Sub
        End If

        With Me.PictureList
            ' The last row can't move down; otherwise the path is swapped with the row below,
            ' mirroring PictureUp_Click.
            If Not .SelectedItems(0).Index = .Items.Count - 1 Then
                buf = .Items(.SelectedItems(0).Index).SubItems(2).Text
                .Items(.SelectedItems(0).Index).SubItems(2).Text = .Items(.SelectedItems(0).Index + 1).SubItems(2).Text
                .Items(.SelectedItems(0).Index + 1).SubItems(2).Text = buf
                .Items(.SelectedItems(0).Index + 1).Selected = True
            End If
        End With
    End Sub

    '画像一覧の選択行が変わった時の処理
    Private Sub PictureList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureList.SelectedIndexChanged

        Dim fs As FileStream
        Dim ex As Exception

        Try
            ' A change that leaves nothing selected does nothing, so the last preview stays on
            ' screen.
            If Me.PictureList.SelectedItems.Count <> 0 Then
                ' Any failure to open or decode the file, including a missing path, goes to the
                ' Catch and shows the full exception text. The file is read only and closed on
                ' every path; the picture shown is a copy that doesn't need the stream.
                fs = New FileStream(Me.PictureList.Items(Me.PictureList.SelectedItems(0).Index).SubItems(2).Text, FileMode.Open, FileAccess.Read)
                Try
                    Me.PictureBox.Image = New Bitmap(Image.FromStream(fs))
                Finally
                    fs.Close()
                End Try
            End If
        Catch ex
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    '--[ブラウザ(おまかせ君)]--------------------------------------------------------------------------

    '新しいブラウザを開こうとしたときの処理
    Private Sub AxWebBrowser1_NewWindow2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow2Event) Handles AxWebBrowser1.NewWindow2
        ' Unless another handler has already cancelled it, the new window is handed this same
        ' control's browser object, so the page opens here and not in a separate window.
        If e.cancel = False Then
            e.ppDisp = AxWebBrowser1.Application
            AxWebBrowser1.RegisterAsBrowser = True
        End If
    End Sub

    '新しいブラウザを開こうとしたときの処理(http://auctions.yahoo.co.jp/からは、NewWindow2は呼ばれない)
    Private Sub AxWebBrowser1_NewWindow3(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow3Event) Handles AxWebBrowser1.NewWindow3
        ' Pages that raise only NewWindow3 are loaded into the same control by navigating to the
        ' target URL, and the separate window is cancelled.
        AxWebBrowser1.Navigate(e.bstrUrl)
        e.cancel = True
    End Sub

    'おまかせくんトップへ戻る
    Public Function CategoryMain()
        ' The flag is set before navigating so that later handling of this navigation can tell
        ' that it was started for category selection.
        BrowserFlag = "Category"
        Try
            ' From a portal page the user goes to the auction site's category submit page, opened
            ' in the frame or window named "big". From any other page they return to the portal's
            ' category page.
            If AxWebBrowser1.LocationURL Like ("http://www.omakase-portal.example/prog/aucm/portal*") = True Then
                AxWebBrowser1.Navigate("http://auctions.yahoo.co.jp/jp/show/topsubmit?category=0", Nothing, "big", Nothing, Nothing)
            Else
                AxWebBrowser1.Navigate("http://www.omakase-portal.example/prog/aucm/portal/category.html")
            End If
        Catch ex As Exception
            ' Any failure, such as reading the location when nothing is loaded yet, falls back to
            ' the portal's category page.
            AxWebBrowser1.Navigate("http://www.omakase-portal.example/prog/aucm/portal/category.html")
        End Try

    End Function

    'カテゴリページを解析する
    Public Function CategoryAnalysis(ByVal URL As String)

        'カテゴリコードを取得
        If URL Like "*/submit?category=*&cc=*" Then
            ' The code is the text between "category=" and "&cc=": for
            ' ".../submit?category=2084&cc=1", the start is just past the 9 characters of
            ' "category=" and the length runs up to "&cc=", giving "2084".
            CodeBuf = URL.Substring(URL.IndexOf("category=") + 9, URL.IndexOf("&cc=") - URL.IndexOf("category=") - 9)
        ElseIf URL Like "*/submit?category=*#" Then
            CodeBuf = URL.Substring(URL.IndexOf("category=") + 9)
        Else
            ' Any other URL is not a category submit page, and CodeBuf and UrlBuf keep their
            ' earlier values.
            Exit Function
        End If

        ' The full URL is kept so that CategoryListAdd can store it as the row's Tag.
        UrlBuf = URL

        'カテゴリ名を取得
        AxWebBrowser2.Navigate("http://www.omakase-portal.example/software/omakasekun/api/getCategory/index.php?cid=" & CodeBuf)

        ' The main browser steps back off the submit page while the second browser fetches the
        ' name for this code.
        AxWebBrowser1.GoBack()
    End Function

    'カテゴリ一覧に追加
    Public Function CategoryListAdd(ByVal Name As String)

        ' Rows are matched on the code column alone, so a code already in the list is not added
        ' twice.
        Dim I As Integer

        For I = 0 To CategoryList.Items.Count - 1
            If Me.CategoryList.Items(I).SubItems(1).Text = CodeBuf Then
                ' For a duplicate, the existing row is selected and the user is not asked
                ' anything.
                Me.CategoryList.Items(I).Selected = True
                Exit Function
            End If
        Next
        If MessageBox.Show(Name & "　　" & ControlChars.CrLf & ControlChars.CrLf & "このカテゴリをリストに追加しますか？", "カテゴリの追加", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The name is stored with a leading space, and that space is saved to and loaded from
            ' category.dat as part of the name.
            CategoryList.Items.Add(New ListViewItem(New String() {" " + Name, CodeBuf}))
            CategoryList.Items(CategoryList.Items.Count - 1).Tag = UrlBuf
            CategoryList.Items(CategoryList.Items.Count - 1).Selected = True
            ' The file is rewritten only when a row was actually added.
            SaveCategoryList()
        End If
    End Function

    '「○○ページへ戻る」押下時の処理
    Private Sub CatePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CatePage.Click
        CategoryMain()
    End Sub

    'カテゴリリスト削除
    Private Sub CateDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CateDel.Click, MenuItem28.Click
        If Me.CategoryList.SelectedItems.Count <> 0 Then
            CategoryList.Items.RemoveAt(CategoryList.SelectedItems(0).Index)
        End If
        ' The file is rewritten even when nothing was selected, which leaves its contents
        ' unchanged.
        SaveCategoryList()
    End Sub

    'カテゴリリスト全削除
    Private Sub CateAllDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CateAllDel.Click
        If MessageBox.Show("全てのカテゴリを削除しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            CategoryList.Items.Clear()
        End If
        ' The save runs even if the user answers No, rewriting the same list.
        SaveCategoryList()
    End Sub

    'カテゴリデータ読み込み
    Public Function LoadCategory()

        ' Each line must split into at least three fields, name, code and URL. A shorter line
        ' raises an exception that ends the loop, keeps the rows already added and shows the
        ' error.
        Dim Str() As String

        ' Directory is joined by plain concatenation, so it must end with a path separator for the
        ' "./Data" part to land inside it.
        Dim fi As New IO.FileInfo(Directory & "./Data/category.dat")
        ' A missing or empty file leaves the list as it is, and rows are appended to what is
        ' already there, not replacing it.
        If fi.Exists = True AndAlso fi.Length > 0 Then
            Dim sr As New StreamReader(Directory & "./Data/category.dat", System.Text.Encoding.GetEncoding("Shift_JIS"))
            Try
                '１行ずつ読み込む
                While sr.Peek() > -1
                    Str = Split(sr.ReadLine(), "<>")
                    CategoryList.Items.Add(New ListViewItem(New String() {Str(0), Str(1)}))
                    CategoryList.Items(CategoryList.Items.Count - 1).Tag = Str(2)
                End While
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            Finally
                sr.Close()
            End Try
        End If
    End Function

    'カテゴリデータ書き込み
    Private Sub SaveCategoryList()
        Dim I As Integer
        ' False means the file is overwritten, so it always mirrors the current list exactly.
        Dim sr As New StreamWriter(Directory & "./Data/category.dat", False, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Try
            For I = 0 To CategoryList.Items.Count - 1
                ' Fields are joined with "<>" in the order LoadCategory expects, so a name or URL
                ' that contains "<>" would shift the columns when the file is read back.
                sr.WriteLine(CategoryList.Items(I).Text + "<>" + CategoryList.Items(I).SubItems(1).Text + "<>" + CategoryList.Items(I).Tag)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            sr.Close()
        End Try
    End Sub

    'ファイルに保存
    Public Function SaveSellingData(ByVal FilePath As String, ByVal AuctionItem As SellingData) As Object
        'ファイルストリームを作成
        Dim fs As New FileStream(FilePath, FileMode.Create)
        'XmlSerializerオブジェクトを作成
        Dim serializer As New XmlSerializer(GetType(SellingData))
        'シリアル化し、ファイルに書き込む
        Try
            ' FileMode.Create truncates an existing file. If serialization throws, the file is
            ' still closed, the exception goes to the caller and the window title is left alone.
            serializer.Serialize(fs, AuctionItem)
        Finally
            'ファイルを閉じる
            fs.Close()
        End Try

        ' A path containing "default.xml" anywhere is written without becoming the current file,
        ' so the window title keeps naming the last real file.
        If FilePath.IndexOf("default.xml") = -1 Then
            CurrentFile = FilePath
            Me.Text = "おまかせ君エディター " + Version + " - " + CurrentFile
        End If
    End Function

    'ファイルから読み込み
    Public Function LoadSellingData(ByVal FilePath As String) As SellingData
        'ファイルストリームを作成
        Dim fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
        'XmlSerializerオブジェクトを作成
        Dim serializer As New XmlSerializer(GetType(SellingData))
        ' This instance is discarded when deserialization succeeds; when it fails the exception
        ' leaves the function, so it is never returned.
        Dim ReturnData As New SellingData
        'ファイルを読み込み逆シリアル化する
        Try
            ReturnData = CType(serializer.Deserialize(fs), SellingData)
        Finally
            'ファイルを閉じる
            fs.Close()
        End Try

        ' As with saving, only paths without "default.xml" become CurrentFile and appear in the
        ' title.
        If FilePath.IndexOf("default.xml") = -1 Then
            CurrentFile = FilePath
            Me.Text = "おまかせ君エディター " + Version + " - " + CurrentFile
        End If

        Return ReturnData
    End Function

    'すべての入力項目に設定
    Public Function InputSellingData(ByVal AuctionItem As SellingData)
        Dim Num As Integer
        Dim MsgBuf As String
        Dim I As Integer = 1
        MsgBuf = ""

        'オブジェクトの参照を渡す
        With AuctionItem
            ' Any exception here stops the rest of the fields from being filled and shows its
            ' text. Controls set before the failure keep their new values, and the others keep
            ' their old ones.
            Try
                Me.PictureList.Items.Clear()
                ' In Visual Basic a string compared with Nothing also matches "", so both null and
                ' empty paths are skipped without a message.
                If .PicturePath(0) <> Nothing Then
                    Dim fi As New IO.FileInfo(.PicturePath(0))
                    If fi.Exists = True AndAlso fi.Length > 0 Then
                        Me.PictureList.Items.Add(New ListViewItem(New String() {"", I.ToString, .PicturePath(0)}))
                        I += 1
                    Else
                        MsgBuf = MsgBuf & "画像1(" & .PicturePath(0) & ")が見つかりません。" & ControlChars.CrLf
                    End If
                End If
                If .PicturePath(1) <> Nothing Then
                    Dim fi As New IO.FileInfo(.PicturePath(1))
                    If fi.Exists = True AndAlso fi.Length > 0 Then
                        Me.PictureList.Items.Add(New ListViewItem(New String() {"", I.ToString, .PicturePath(1)}))
                        I += 1
                    Else
                        MsgBuf = MsgBuf & "画像2(" & .PicturePath(1) & ")が見つかりません。" & ControlChars.CrLf
                    End If
                End If
                If .PicturePath(2) <> Nothing Then
                    Dim fi As New IO.FileInfo(.PicturePath(2))
                    If fi.Exists = True AndAlso fi.Length > 0 Then
                        Me.PictureList.Items.Add(New ListViewItem(New String() {"", I.ToString, .PicturePath(2)}))
                    Else
                        MsgBuf = MsgBuf & "画像3(" & .PicturePath(2) & ")が見つかりません。"
                    End If
                End If
                ' Messages for every missing picture are collected and shown in one box.
                If MsgBuf <> "" Then
                    MessageBox.Show(MsgBuf, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                Me.PictureComment1.Text = .PictureComment(0)
                Me.PictureComment2.Text = .PictureComment(1)
                Me.PictureComment3.Text = .PictureComment(2)

                Me.AucTitle.Text = .Title

                Me.AutoBr.Checked = .AutoBr
                Try
                    ' With auto line breaks on, stored "<br>" tags become line breaks in the
                    ' editor; otherwise bare LF characters are widened to CRLF for the text box.
                    If Me.AutoBr.Checked = True Then
                        Me.AucCom.Text = .Description.Replace("<br>", ControlChars.CrLf)
                    Else
                        Me.AucCom.Text = .Description.Replace(ControlChars.Lf, ControlChars.CrLf)
                    End If
                Catch
                    ' A null Description makes Replace throw, and this inner Catch turns that into
                    ' an empty box instead of stopping the whole load.
                    Me.AucCom.Text = ""
                End Try

                Me.AucCategory.Text = .CategoryCode
                Me.AucCategory.Tag = .CategoryUrl
                ' The loop stops at the first row whose code matches, after deselecting the rows
                ' before it, and rows after the match are left as they were.
                For Num = 0 To CategoryList.Items.Count - 1
                    If CategoryList.Items(Num).SubItems(1).Text = Me.AucCategory.Text Then
                        CategoryList.Items(Num).Selected = True
                        Exit For
                    Else
                        CategoryList.Items(Num).Selected = False
                    End If
                Next
                ' A zero quantity or price is shown as an empty box rather than "0".
                If .Quantity = 0 Then
                    Me.AucQuan.Text = ""
                Else
                    Me.AucQuan.Text = .Quantity.ToString
                End If
                If .StartPrice = 0 Then
                    Me.StartPrice.Text = ""
                Else
                    Me.StartPrice.Text = .StartPrice.ToString
                End If
                If .BidOrBuyPrice = 0 Then
                    Me.HopePrice.Text = ""
                Else
                    Me.HopePrice.Text = .BidOrBuyPrice.ToString
                End If
                ' Newer data stores the list index directly, while older data is shifted by one:
                ' an old Duration of 2 selects index 3.
                If .isNewDuration = True Then
                    Me.AucTerm.SelectedIndex = .Duration
                Else
                    Me.AucTerm.SelectedIndex = .Duration + 1
                End If
                Me.AucClosingTime.SelectedIndex = .ClosingTime
                Me.AucRepeat.SelectedIndex = .numResubmit
                Me.chkCloseEarly.Checked = .CloseEarly
                Me.chkAutoExtension.Checked = .AutoExtension

                Me.chkminBidRating.Checked = .minBidRating
                Me.chkbadRatingRatio.Checked = .badRatingRatio
                Me.chkbidCreditLimit.Checked = .bidCreditLimit
                Me.chkypmOK.Checked = .ypmOK
                Me.chkaspj1.Checked = .aspj1
                Me.chkaspj2.Checked = .aspj2
                Me.chkaspj3.Checked = .aspj3
                Me.chkaspj4.Checked = .aspj4
                Me.chkaspj8.Checked = .aspj8
                Me.chkaspj9.Checked = .aspj9
                Me.chkaspj10.Checked = .aspj10
                Me.chkaspj11.Checked = .aspj11

                Me.bkname6.Checked = .bkname6
                Me.bkname7.Checked = .bkname7
                Me.bkname8.Checked = .bkname8
                Me.bkname9.Checked = .bkname9
                Me.bkname10.Checked = .bkname10
                Me.paymethod1.Checked = .paymethod1
                Me.paymethod2.Checked = .paymethod2
                Me.paymethod3.Checked = .paymethod3
                Me.paymethod4.Checked = .paymethod4

                ' Only the value 1 selects the second radio button, and any other value selects
                ' the first.
                If .shipping = 1 Then
                    Me.radioShipping2.Checked = True
                Else
                    Me.radioShipping1.Checked = True
                End If
                If .shiptime = 1 Then
                    Me.radioShiptime2.Checked = True
                Else
                    Me.radioShiptime1.Checked = True
                End If
                ' Values other than 0 or 1 all select the third status button.
                If .ItemStatus = 0 Then
                    Me.radioStatus1.Checked = True
                ElseIf .ItemStatus = 1 Then
                    Me.radioStatus2.Checked = True
                Else
                    Me.radioStatus3.Checked = True
                End If
                Me.StatusComment.Text = .StatusComment
                If .RetPolicy = 0 Then
                    Me.radioRetPolicy1.Checked = True
                Else
                    Me.radioRetPolicy2.Checked = True
                End If
                Me.RetPolicyComment.Text = .RetComment

                Me.ItemSize.SelectedIndex = .ItemSize
                Me.ItemWeight.SelectedIndex = .ItemWeight
                Me.ship_hakoboon.Checked = .hakoboon
                Me.shipname1.Checked = .ship1
                Me.shipname2.Checked = .ship2
                Me.shipname3.Checked = .ship3
                Me.shipname4.Checked = .ship4
                Me.shipname5.Checked = .ship5
                Me.shipname6.Checked = .ship6
                Me.shipname7.Checked = .ship7
                Me.shipname8.Checked = .ship8
                Me.shipname9.Checked = .ship9
                Me.shipname10.Checked = .ship10
                ' An index outside the list's range makes the setter throw. Each of these four is
                ' caught and ignored on its own, so that list keeps its previous selection and
                ' loading continues.
                Try
                    Me.shiplist7.SelectedIndex = .shiplist7
                Catch ex As Exception
                End Try
                Try
                    Me.shiplist8.SelectedIndex = .shiplist8
                Catch ex As Exception
                End Try
                Try
                    Me.shiplist9.SelectedIndex = .shiplist9
                Catch ex As Exception
                End Try
                Try
                    Me.shiplist10.SelectedIndex = .shiplist10
                Catch ex As Exception
                End Try
                Me.shipvalue1.Text = .shipval1
                Me.shipvalue2.Text = .shipval2
                Me.shipvalue3.Text = .shipval3
                Me.shipvalue4.Text = .shipval4
                Me.shipvalue5.Text = .shipval5
                Me.shipvalue6.Text = .shipval6
                Me.shipvalue7.Text = .shipval7
                Me.shipvalue8.Text = .shipval8
                Me.shipvalue9.Text = .shipval9
                Me.shipvalue10.Text = .shipval10

                Me.AucPref.SelectedIndex = .loc_cd
                Me.AucCity.Text = .city
                Me.chkintlOK.Checked = .intlOK

                Me.OptionBig.Checked = .boldSelected
                Me.OptionColor.Checked = .highlightlistingSelected
                Me.OptionGift.Checked = .wrappingSelected
                Me.OptionPower.Text = .featuredAmount
                Me.OptionMinimum.Text = .ReservePrice
                Me.OptionAffiliate.Checked = .affiliate

                ' The offer box is enabled only when a start price is set and equals the buy
                ' price. With both at 1000 the saved Offer is restored; otherwise the box is
                ' disabled and unchecked whatever was saved.
                If .StartPrice <> 0 And .StartPrice = .BidOrBuyPrice Then
                    Me.chkOffer.Enabled = True
                    If .Offer = True Then
                        Me.chkOffer.Checked = True
                    Else
                        Me.chkOffer.Checked = False
                    End If
                Else
                    Me.chkOffer.Enabled = False
                    Me.chkOffer.Checked = False
                End If
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End With
    End Function
End Class
