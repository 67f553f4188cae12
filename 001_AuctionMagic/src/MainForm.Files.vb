' Moves an auction listing between the form's controls and a SellingData object: OutputSellingData
' reads the controls, SaveSellingData writes them to XML for save, save-as and the default
' template, and LoadSellingData with InputSellingData fills the form back in. DefaultData is
' shared state: MainForm_Load fills it from Data/default.xml, SaveDefaultData replaces it, and the
' reset menu restores the form from it. At startup the load handler reads Regist.dat to set
' Edition, then loads settings, sets combo box defaults, applies the template and categories, and
' finally opens a file given on the command line. The HTML preview reads Edition when it writes
' its buffer page, and the tab handler rebuilds the save-folder list from the Data directory.
Imports System.ComponentModel
Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Net

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds a new SellingData from the current state of the controls; the only checks are the
    ''' fallbacks to 0 when a number cannot be parsed.
    ''' </summary>
    Public Function OutputSellingData() As SellingData
        Dim sd As New SellingData
        With sd
            ' Picture paths come from the third column of the picture list rows; a row count
            ' outside 1 to 3 leaves PicturePath as the new object holds it.
            If PictureList.Items.Count = 1 Then
                .PicturePath(0) = PictureList.Items(0).SubItems(2).Text
            ElseIf PictureList.Items.Count = 2 Then
                .PicturePath(0) = PictureList.Items(0).SubItems(2).Text
                .PicturePath(1) = PictureList.Items(1).SubItems(2).Text
            ElseIf PictureList.Items.Count = 3 Then
                .PicturePath(0) = PictureList.Items(0).SubItems(2).Text
                .PicturePath(1) = PictureList.Items(1).SubItems(2).Text
                .PicturePath(2) = PictureList.Items(2).SubItems(2).Text
            End If
            ' The three picture comments are copied whatever the number of pictures.
            .PictureComment(0) = PictureComment1.Text
            .PictureComment(1) = PictureComment2.Text
            .PictureComment(2) = PictureComment3.Text

            .Title = AucTitle.Text
            .AutoBr = AutoBr.Checked
            If AutoBr.Checked = True Then
                ' With AutoBr on, line breaks are turned into HTML before storing, e.g. "a" CRLF
                ' "b" is stored as "a<br>b"; the AutoBr flag itself is saved as well.
                .Description = AucCom.Text.Replace(vbCrLf, "<br>")
            Else
                .Description = AucCom.Text
            End If
            .CategoryCode = AucCategory.Text
            ' The Tag is set only by CategoryList_SelectedIndexChanged, so a code typed by hand
            ' leaves it Nothing; ToString then throws and the URL becomes empty.
            Try
                .CategoryUrl = AucCategory.Tag.ToString
            Catch ex As Exception
                .CategoryUrl = ""
            End Try

            ' An empty box leaves Quantity untouched; Price_KeyPress blocks typed non-digits, but
            ' a value beyond Integer range such as "3000000000" still fails to parse and gives 0.
            If AucQuan.Text <> "" Then
                Try
                    .Quantity = Integer.Parse(AucQuan.Text)
                Catch
                    .Quantity = 0
                End Try
            End If

            If StartPrice.Text <> "" Then
                Try
                    .StartPrice = Integer.Parse(StartPrice.Text)
                Catch
                    .StartPrice = 0
                End Try
            End If

            If HopePrice.Text <> "" Then
                Try
                    .BidOrBuyPrice = Integer.Parse(HopePrice.Text)
                Catch ex As Exception
                    .BidOrBuyPrice = 0
                End Try
            End If

            If AucQuan.Text <> "" Then
                Try
                    .Quantity = Integer.Parse(AucQuan.Text)
                Catch ex As Exception
                    .Quantity = 0
                End Try
            End If
            ' These are stored as list positions, so their meaning depends on the item order in
            ' each combo box; a box with no selection gives -1.
            .Duration = AucTerm.SelectedIndex
            .isNewDuration = True
            .ClosingTime = AucClosingTime.SelectedIndex
            .numResubmit = AucRepeat.SelectedIndex


            .CloseEarly = Me.chkCloseEarly.Checked
            .AutoExtension = Me.chkAutoExtension.Checked
            .minBidRating = Me.chkminBidRating.Checked
            .badRatingRatio = Me.chkbadRatingRatio.Checked
            .bidCreditLimit = Me.chkbidCreditLimit.Checked
            '自動延長機能など
            .ypmOK = Me.chkypmOK.Checked
            .aspj1 = Me.chkaspj1.Checked
            .aspj2 = Me.chkaspj2.Checked
            .aspj3 = Me.chkaspj3.Checked
            .aspj4 = Me.chkaspj4.Checked
            .aspj8 = Me.chkaspj8.Checked
            .aspj9 = Me.chkaspj9.Checked
            .aspj10 = Me.chkaspj10.Checked
            .aspj11 = Me.chkaspj11.Checked
            .bkname6 = bkname6.Checked
            .bkname7 = bkname7.Checked
            .bkname8 = bkname8.Checked
            .bkname9 = bkname9.Checked
            .bkname10 = bkname10.Checked
            '係払い
            .paymethod1 = paymethod1.Checked
            .paymethod2 = paymethod2.Checked
            .paymethod3 = paymethod3.Checked
            .paymethod4 = paymethod4.Checked
            '利用可能な決済方法
            If Me.radioShipping2.Checked = True Then
                .shipping = 1
            Else
                .shipping = 0
            End If
            If Me.radioShiptime2.Checked = True Then
                .shiptime = 1
            Else
                .shiptime = 0
            End If
            '送料負担条件
            If Me.radioStatus1.Checked = True Then
                .ItemStatus = 0
            ElseIf Me.radioStatus2.Checked = True Then
                .ItemStatus = 1
            ElseIf Me.radioStatus3.Checked = True Then
                .ItemStatus = 2
            End If
            .StatusComment = Me.StatusComment.Text
            '商品の状態
            If Me.radioRetPolicy1.Checked = True Then
                .RetPolicy = 0
            Else
                .RetPolicy = 1
            End If
            '返品ポリシー
            .RetComment = Me.RetPolicyComment.Text
            .ItemSize = ItemSize.SelectedIndex
            .ItemWeight = ItemWeight.SelectedIndex
            '商品の説明
            .hakoboon = ship_hakoboon.Checked
            .ship1 = Me.shipname1.Checked
            .ship2 = Me.shipname2.Checked
            .ship3 = Me.shipname3.Checked
            .ship4 = Me.shipname4.Checked
            .ship5 = Me.shipname5.Checked
            .ship6 = Me.shipname6.Checked
            .ship7 = Me.shipname7.Checked
            .ship8 = Me.shipname8.Checked
            .ship9 = Me.shipname9.Checked
            .ship10 = Me.shipname10.Checked
            ' The selected positions of shiplist7 to shiplist10 are stored next to the text
            ' values; ReloadShipValue reads those selections to rebuild the text.
            .shiplist7 = Me.shiplist7.SelectedIndex
            .shiplist8 = Me.shiplist8.SelectedIndex
            .shiplist9 = Me.shiplist9.SelectedIndex
            .shiplist10 = Me.shiplist10.SelectedIndex
            .shipval1 = shipvalue1.Text
            .shipval2 = shipvalue2.Text
            .shipval3 = shipvalue3.Text
            .shipval4 = shipvalue4.Text
            .shipval5 = shipvalue5.Text
            .shipval6 = shipvalue6.Text
            .shipval7 = shipvalue7.Text
            .shipval8 = shipvalue8.Text
            .shipval9 = shipvalue9.Text
            .shipval10 = shipvalue10.Text
            '配送方法
            .loc_cd = AucPref.SelectedIndex
            .city = AucCity.Text
            .intlOK = chkintlOK.Checked
            '商品の所在地
            .featuredAmount = OptionPower.Text
            .boldSelected = OptionBig.Checked
            .highlightlistingSelected = OptionColor.Checked
            .wrappingSelected = OptionGift.Checked
            .ReservePrice = OptionMinimum.Text
            .affiliate = OptionAffiliate.Checked
            '掲載オプション
            If chkOffer.Enabled = True And chkOffer.Checked = True Then
                .Offer = True
            Else
                .Offer = False
            End If

        End With
        Return sd
    End Function
    ''' <summary>
    ''' Takes the form as it stands and clears the item-specific fields (title, text, pictures,
    ''' category, prices, offer and paid amounts), so the template keeps only settings such as
    ''' shipping, payment and option flags; it then writes that to the same default.xml path
    ''' MainForm_Load reads.
    ''' </summary>
    Public Function SaveDefaultData()
        DefaultData = OutputSellingData()
        With DefaultData
            .Title = ""
            .Description = ""
            .PicturePath(0) = ""
            .PicturePath(1) = ""
            .PicturePath(2) = ""
            .PictureComment(0) = ""
            .PictureComment(1) = ""
            .PictureComment(2) = ""
            .CategoryCode = ""
            .CategoryUrl = ""
            .StartPrice = 0
            .BidOrBuyPrice = 0
            .Offer = False
            .featuredAmount = ""
            .ReservePrice = ""
        End With
        SaveSellingData(Directory & "./Data/default.xml", DefaultData)
    End Function


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The HtmlLink window gets the description box itself, so it can work directly on its
        ' text; it opens modeless.
        Dim form2 As HtmlLink = New HtmlLink(Me.AucCom)
        form2.Show()
    End Sub

    Private Sub HtmlPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HtmlPreview.Click
        ' No preview is built for an empty description; only the message box is shown.
        If AucCom.Text = "" Then
            MessageBox.Show("説明文が入力されていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' The writer is opened before the Try, so a failure to create the buffer file leaves
            ' the handler uncaught; the file is overwritten each time in Shift_JIS.
            Dim writer As StreamWriter = New StreamWriter(Directory & "./Buffer.html", False, Encoding.GetEncoding("Shift_JIS"))
            Try
                Try
                    Dim i As Integer
                    If AucCategory.Text <> "" Then
                        ' The category name is shown only when exactly one list item is selected;
                        ' otherwise the Tag URL is linked with a text saying the name could not be
                        ' found.
                        If CategoryList.SelectedItems.Count = 1 Then
                            writer.Write("出品先：<a href=""" + AucCategory.Tag + """ target=_blank>" + CategoryList.SelectedItems(0).SubItems(0).Text + "</a><br><br>")
                        Else
                            writer.Write("出品先：<a href=""" + AucCategory.Tag + """ target=_blank>リストに登録されていないカテゴリのためカテゴリ名を取得できませんでした。</a><br><br>")
                        End If
                    Else
                        writer.Write("出品先：指定されていません。<br><br>")
                    End If
                    writer.Write("<center>")
                    i = 0
                    ' Each picture becomes a thumbnail linking to itself at 30% width, with an
                    ' ideographic space (ChrW(12288)) between entries.
                    Do While i < Me.PictureList.Items.Count
                        writer.Write("<a href=""" & Me.PictureList.Items(i).SubItems(2).Text & """ target=_blank><img src=""" & Me.PictureList.Items(i).SubItems(2).Text & """ border=0 width=30% alt=""画像" & (i + 1).ToString & """></a>" & ChrW(12288))
                        i += 1
                    Loop
                    writer.Write("<br><br></center>")
                    ' This applies the same CRLF to <br> rule as OutputSellingData, so the preview
                    ' matches the stored description.
                    If (Me.AutoBr.Checked = True) Then
                        writer.Write(Me.AucCom.Text.Replace(vbCrLf, "<br>"))
                    Else
                        writer.Write(Me.AucCom.Text)
                    End If
                    ' Edition is set True only by a passed registration check in MainForm_Load, so
                    ' in every other case the promotional footer is added.
                    If (Not Me.Edition = True) Then
                        writer.Write("<p align=""right""><a href=""http://www.auction-tools.example/"" target=""new""><font size=""2"" color=""#666666"">こちらのオークションは、おまかせ君を利用して出品されました。</font></a></p>")
                    End If
                Catch ex As Exception
                    ' A failure while writing is only reported; the Finally still closes the file
                    ' and the partly written page is shown.
                    MessageBox.Show(ex.ToString)
                End Try
            Finally
                writer.Close()
            End Try
            ' BrowserFlag is cleared before navigating, as the cancel button also does.
            Me.BrowserFlag = ""
            Me.AxWebBrowser1.Navigate(Me.Directory & "./Buffer.html")
        End If
    End Sub

    ''' <summary>
    ''' Open: loads a listing only if the chosen file exists and is not empty, clearing the picture
    ''' preview first.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Me.OpenFileDialog.FileName = ""
        If (Me.OpenFileDialog.ShowDialog <> DialogResult.Cancel) Then
            If (Me.OpenFileDialog.FileName.Length > 0) Then
                Dim info As New FileInfo(Me.OpenFileDialog.FileName)
                If (info.Exists AndAlso (info.Length > 0)) Then
                    Me.PictureBox.Image = Nothing
                    Me.InputSellingData(LoadSellingData(Me.OpenFileDialog.FileName))
                End If
                ' DummyChar is reset to 97 even when the file was missing or empty, as it sits
                ' outside the size check.
                Me.DummyChar = 97
            End If
        End If
    End Sub

    ''' <summary>
    ''' Save As: the title, passed through CheckFileName, is the suggested name; CurrentFile is not
    ''' changed here.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Me.SaveFileDialog.FileName = CheckFileName(Me.AucTitle.Text)
        If (Me.SaveFileDialog.ShowDialog <> DialogResult.Cancel) Then
            If (Me.SaveFileDialog.FileName.Length > 0) Then
                SaveSellingData(Me.SaveFileDialog.FileName, Me.OutputSellingData)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the nine characters Windows forbids in file names with "_", e.g. "a/b:c?" becomes
    ''' "a_b_c_". This cannot be reversed, unlike the "_}n" escapes read in MainForm_Load.
    ''' </summary>
    Public Function CheckFileName(ByVal filename As String)
        filename = filename.Replace("""", "_")
        filename = filename.Replace("/", "_")
        filename = filename.Replace("*", "_")
        filename = filename.Replace("?", "_")
        filename = filename.Replace(">", "_")
        filename = filename.Replace("<", "_")
        filename = filename.Replace("|", "_")
        filename = filename.Replace(":", "_")
        filename = filename.Replace("\", "_")
        Return filename
    End Function

    ''' <summary>
    ''' Save: overwrites CurrentFile when it is set and still exists, otherwise behaves like Save
    ''' As.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        If (CurrentFile <> "") AndAlso File.Exists(CurrentFile) Then
            SaveSellingData(CurrentFile, OutputSellingData())
        Else
            Me.SaveFileDialog.FileName = CheckFileName(Me.AucTitle.Text)
            If (Me.SaveFileDialog.ShowDialog <> DialogResult.Cancel) Then
                If (Me.SaveFileDialog.FileName.Length > 0) Then
                    SaveSellingData(Me.SaveFileDialog.FileName, Me.OutputSellingData)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' End stops the process at once, without the normal form closing sequence.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        End
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' The confirmation defaults to No, so pressing Enter does not reset the form.
        If (MessageBox.Show("フォームの内容をリセットしますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes) Then
            Me.CategoryList.SelectedItems.Clear()
            Me.AucTitleLen.Text = "0"
            Me.PictureBox.Image = Nothing
            ' Restores the form from the template held in DefaultData, then rebuilds the shipping
            ' boxes, since they depend on the list selections this restores.
            Me.InputSellingData(Me.DefaultData)
            Me.ReloadShipValue()
            Me.Text = ("おまかせ君エディター " & Me.Version & " - 新規ファイル")
            Me.CurrentFile = ""
            Me.DummyChar = 97
        End If
    End Sub

    ''' <summary>
    ''' Shipping boxes 1 to 6 take their ShipLink text as is; for 7 to 10, a ShipLink entry
    ''' containing a comma means the box takes the text of the selected item in the matching
    ''' shiplist instead.
    ''' </summary>
    Private Sub ReloadShipValue()
        Me.shipvalue1.Text = Me.ShipLink(0)
        Me.shipvalue2.Text = Me.ShipLink(1)
        Me.shipvalue3.Text = Me.ShipLink(2)
        Me.shipvalue4.Text = Me.ShipLink(3)
        Me.shipvalue5.Text = Me.ShipLink(4)
        Me.shipvalue6.Text = Me.ShipLink(5)
        ' For example, with a comma in ShipLink(6) and shiplist7 at position 1, shipvalue7 gets
        ' the second item's text; with no selection the index is -1, the lookup throws and the box
        ' is emptied.
        If (Not Me.ShipLink(6).IndexOf(",") = -1) Then
            Try
                Me.shipvalue7.Text = Me.shiplist7.Items(Me.shiplist7.SelectedIndex).ToString
            Catch
                Me.shipvalue7.Text = ""
            End Try
        Else
            Me.shipvalue7.Text = Me.ShipLink(6)
        End If
        If (Not Me.ShipLink(7).IndexOf(",") = -1) Then
            Try
                Me.shipvalue8.Text = Me.shiplist8.Items(Me.shiplist8.SelectedIndex).ToString
            Catch
                Me.shipvalue8.Text = ""
            End Try
        Else
            Me.shipvalue8.Text = Me.ShipLink(7)
        End If
        If (Not Me.ShipLink(8).IndexOf(",") = -1) Then
            Try
                Me.shipvalue9.Text = Me.shiplist9.Items(Me.shiplist9.SelectedIndex).ToString
            Catch
                Me.shipvalue9.Text = ""
            End Try
        Else
            Me.shipvalue9.Text = Me.ShipLink(8)
        End If
        If (Not Me.ShipLink(9).IndexOf(",") = -1) Then
            Try
                Me.shipvalue10.Text = Me.shiplist10.Items(Me.shiplist10.SelectedIndex).ToString
            Catch
                Me.shipvalue10.Text = ""
            End Try
        Else
            Me.shipvalue10.Text = Me.ShipLink(9)
        End If
    End Sub

    ''' <summary>
    ''' Clears only the title, text and pictures; clearing CurrentFile makes the next Save ask for a
    ''' name, while all other fields are kept.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.AucTitle.Text = ""
        Me.AutoBr.Checked = False
        Me.AucCom.Text = ""
        Me.PictureList.Items.Clear()
        Me.PictureBox.Image = Nothing
        Me.CurrentFile = ""
    End Sub

    Private Sub CategoryList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoryList.SelectedIndexChanged
        ' The code comes from the second column and the URL from the item's Tag; clearing the
        ' selection keeps the previous values.
        If (Me.CategoryList.SelectedItems.Count > 0) Then
            Me.AucCategory.Text = Me.CategoryList.SelectedItems(0).SubItems(1).Text
            Me.AucCategory.Tag = Me.CategoryList.SelectedItems(0).Tag
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim form2 As HtmlTag = New HtmlTag(Me.AucCom)
        form2.Show()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Me.SaveDefaultData()
    End Sub

    ''' <summary>
    ''' Shared by every numeric box, including the category code: any key other than a digit or
    ''' Backspace is marked handled and never reaches the box.
    ''' </summary>
    Private Sub Price_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AucQuan.KeyPress, OptionPower.KeyPress, StartPrice.KeyPress, HopePrice.KeyPress, AucCategory.KeyPress, OptionMinimum.KeyPress
        If (((e.KeyChar < "0"c) Or (e.KeyChar > "9"c)) And (Not e.KeyChar = ControlChars.Back)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Cancels a listing in progress by clearing the browser flag and progress bar and hiding the
    ''' submit button.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.BrowserFlag = ""
        Me.ProgressBar1.Value = 0
        Me.SubmitButton.Visible = False
        Me.StatusLabel.Text = "出品処理をキャンセルしました"
    End Sub

    ''' <summary>
    ''' Order matters: the license is settled first, possibly ending the process, then settings
    ''' load, combo box defaults are set, the template overrides them, and a command-line file
    ''' overrides the template.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Regist.dat decides the edition: the exact free marker text keeps Edition False and tags
        ' the title, while any other content is treated as encrypted registration data.
        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Regist.dat") Then
            Try
                Dim fileStream As New FileStream(System.Windows.Forms.Application.StartupPath & "\Regist.dat", System.IO.FileMode.Open)
                Dim streamReader As New StreamReader(fileStream)
                Dim editionTemp As String = streamReader.ReadToEnd()
                streamReader.Close()
                fileStream.Close()
                If editionTemp = "フリー" Then
                    Me.Text = Me.Text & " FreeEdition"
                Else
                    Dim decEditionTemp As String = DecryptString(editionTemp, "Omakase")
                    ' Under Option Strict Off a String argument to Split is converted to its first
                    ' Char, so this splits on CR alone and later parts start with LF, which is why
                    ' vbLf is removed below; fewer than four parts makes the indexing throw into
                    ' the outer Catch.
                    Dim data As String() = decEditionTemp.Split(vbCrLf)
                    Dim cpuID As String
                    Dim decCpuID As String
                    Try
                        ' The host name is the key for the fourth part; if the lookup fails a
                        ' fixed key is used instead.
                        cpuID = Dns.GetHostName()
                    Catch ex As Exception
                        cpuID = "OmakaseKun"
                    End Try
                    Try
                        decCpuID = DecryptString(data(3).Replace(vbLf, ""), cpuID)
                    Catch ex As Exception
                        ' A decryption error whose message mentions DES is retried with the fixed
                        ' key; any other error deletes the file and ends the process.
                        If (ex.Message.IndexOf("DES") <> -1) Then
                            decCpuID = DecryptString(data(3).Replace(vbLf, ""), "OmakaseKun")
                        Else
                            MessageBox.Show("認証ファイルが壊れています。" & vbCrLf & "ソフトウェアを強制終了します。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            File.Delete(System.Windows.Forms.Application.StartupPath & "\Regist.dat")
                            End
                        End If
                    End Try
                    ' Both checks use the second part as the key: the first part must decrypt to
                    ' text containing a fixed marker, and the third must decrypt to the same value
                    ' as the fourth; either failure deletes the file and ends.
                    If DecryptString(data(0), data(1).Replace(vbLf, "")).IndexOf("おまかせ君") = -1 Or DecryptString(data(2).Replace(vbLf, ""), data(1).Replace(vbLf, "")) <> decCpuID Then
                        MessageBox.Show("認証ファイルが壊れています。" & vbCrLf & "ソフトウェアを強制終了します。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        File.Delete(System.Windows.Forms.Application.StartupPath & "\Regist.dat")
                        End
                    End If
                    Me.Edition = True
                End If
            Catch ex As Exception
                ' Any other failure while reading or checking ends the process, optionally
                ' deleting the file first so the next start asks again.
                MessageBox.Show("認証ファイルの読み込みに失敗しました。" & vbCrLf & "ソフトウェアを強制終了します。" & vbCrLf & vbCrLf & ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If MessageBox.Show("レジストファイルを削除しますか？" & vbCrLf & "何度もこのメッセージが表示される場合は削除してみてください。", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    File.Delete(System.Windows.Forms.Application.StartupPath & "\Regist.dat")
                End If
                End
            End Try
        Else
            ' Without Regist.dat, Yes writes the free marker file; No hands over to Regist.exe if
            ' it exists, and in every No case the editor then ends.
            If MessageBox.Show("おまかせ君をフリー版として使用しますか？" & vbCrLf & "フリー版では出品したオークションにPR文が付加されます。", "ライセンスの確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim fileStream As New FileStream(System.Windows.Forms.Application.StartupPath & "\Regist.dat", System.IO.FileMode.Create)
                Dim streamWriter As New StreamWriter(fileStream)
                streamWriter.Write("フリー")
                streamWriter.Close()
                fileStream.Close()
                Me.Text = Me.Text & " FreeEdition"
            Else
                If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Regist.exe") Then
                    Process.Start(System.Windows.Forms.Application.StartupPath & "/Regist.exe")
                    End
                Else
                    MessageBox.Show("ユーザー認証用のアプリケーションが見つかりません。" & vbCrLf & "ソフトウェアを強制終了します。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                End If
            End If
        End If

        ' Runs only once the license step has passed, as every failure path above ends the
        ' process.
        Me.BrowserWrapper = New BrowserWrapper(Me.AxWebBrowser2)

        Dim setting As New AppSetting
        setting.LoadAppSetting(Me)

        LoadSettingXML(Me.Directory & "./Data/setting.xml")

        Me.AucTerm.SelectedIndex = 3
        ' The closing time position equals the current hour, e.g. at 14:05 the item at position 14
        ' is chosen.
        Me.AucClosingTime.SelectedIndex = CInt(Format(Now(), "HH"))
        Me.AucPref.SelectedIndex = 0
        Me.AucRepeat.SelectedIndex = 0
        Me.ItemSize.SelectedIndex = 0
        Me.ItemWeight.SelectedIndex = 0

        Me.Text = ("おまかせ君エディター " & Me.Version & " - 新規ファイル")

        AxWebBrowser1.Navigate("http://www.auction-tools.example/prog/aucm/portal/?version=edit" & Version)

        Dim fi As New FileInfo(Directory & "./Data/default.xml")

        ' The saved template is applied after the defaults above, so its values win; an empty file
        ' is skipped.
        If fi.Exists = True AndAlso fi.Length > 0 Then
            DefaultData = LoadSellingData(Directory & "./Data/default.xml")
            InputSellingData(DefaultData)
            ReloadShipValue()
        End If

        Me.LoadCategory()
        Me.LoadSaveCategory()

        ' A file given on the command line is opened last: ".amx" is loaded as a listing, and
        ' ".txt" becomes a new listing from its name and contents.
        If System.Environment.GetCommandLineArgs.Length > 1 Then
            Dim nextFileInfo As New FileInfo(System.Environment.GetCommandLineArgs(1))
            If nextFileInfo.Exists = True AndAlso nextFileInfo.Length > 0 Then
                If nextFileInfo.Extension.ToLower = ".amx" Then
                    InputSellingData(LoadSellingData(System.Environment.GetCommandLineArgs(1)))
                ElseIf nextFileInfo.Extension.ToLower = ".txt" Then
                    ' Dropping the last four characters removes ".txt"; the "_}0" to "_}8" escapes
                    ' are then turned back into the forbidden characters, e.g. "a_}3b.txt" gives
                    ' the title "a:b".
                    Dim txtFileName As String = nextFileInfo.Name.Substring(0, nextFileInfo.Name.Length - 4)
                    txtFileName = txtFileName.Replace("_}0", """")
                    txtFileName = txtFileName.Replace("_}1", "*")
                    txtFileName = txtFileName.Replace("_}2", "/")
                    txtFileName = txtFileName.Replace("_}3", ":")
                    txtFileName = txtFileName.Replace("_}4", "<")
                    txtFileName = txtFileName.Replace("_}5", ">")
                    txtFileName = txtFileName.Replace("_}6", "?")
                    txtFileName = txtFileName.Replace("_}7", "\")
                    txtFileName = txtFileName.Replace("_}8", "|")
                    AucTitle.Text = txtFileName
                    ' The text file is read as Shift_JIS, the same encoding the preview writes.
                    Dim reader As New StreamReader(nextFileInfo.FullName, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    AucCom.Text = reader.ReadToEnd()
                    reader.Close()
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Fills SaveCategory with the names of the Data subfolders in sorted order, creating a first
    ''' folder when there are none; if Data is missing the list is left as it is, and any error is
    ''' ignored silently.
    ''' </summary>
    Public Function LoadSaveCategory()
        If System.IO.Directory.Exists(Me.Directory & "\Data") = True Then
            SaveCategory.Items.Clear()
            Try
                Dim folders As String() = System.IO.Directory.GetDirectories(Me.Directory & "\Data")
                Array.Sort(folders)
                If folders.Length > 0 Then
                    For i As Integer = 0 To folders.Length - 1
                        ' Only the last path segment is shown; both separator characters are
                        ' searched.
                        SaveCategory.Items.Add(folders(i).Substring(folders(i).LastIndexOfAny("\/".ToCharArray) + 1))
                    Next
                Else
                    System.IO.Directory.CreateDirectory(Me.Directory & "\Data\フォルダ1")
                    SaveCategory.Items.Add("フォルダ1")
                End If
                ' The first folder is selected after each rebuild; Tab_Changed then puts back the
                ' earlier position.
                SaveCategory.SelectedIndex = 0
            Catch
            End Try
        End If
    End Function

    Private Sub Tab_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab 1 loads the category view; tab 4 runs Check and updates the warnings.
        If Me.TabControl1.SelectedIndex = 1 Then
            Me.CategoryMain()
        ElseIf Me.TabControl1.SelectedIndex = 4 Then
            Me.Check()
            ' The warning shows when any paid listing option is ticked or filled in.
            If OptionBig.Checked = True Or OptionColor.Checked = True Or OptionGift.Checked = True Or OptionPower.Text <> "" Or OptionMinimum.Text <> "" Or OptionAffiliate.Checked = True Then
                WarningMessage.Visible = True
            Else
                WarningMessage.Visible = False
            End If
            ' A backtick in the title shows the DummyChk control.
            If AucTitle.Text.IndexOf("`") <> -1 Then
                DummyChk.Visible = True
            Else
                DummyChk.Visible = False
            End If
            ' The selection is restored by position, not by folder name, after the list is
            ' rebuilt; a position past its end falls back to the last folder.
            Dim i As Integer = SaveCategory.SelectedIndex
            ' With no selection, -1 becomes 0, so the first folder is picked after the rebuild.
            If i < 0 Then
                i = 0
            End If
            Me.LoadSaveCategory()
            ' If the rebuilt list is empty, Count - 1 is -1, which clears the selection.
            SaveCategory.SelectedIndex = Math.Min(i, SaveCategory.Items.Count - 1)
        End If

    End Sub

End Class
