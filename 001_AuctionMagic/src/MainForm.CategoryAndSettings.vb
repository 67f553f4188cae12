' Handles the category and listing-setup parts of the main form: it reorders rows of the category
' list, catches category choices made in the embedded browser, previews the auction period and end
' date, and loads saved settings into the form. Category selection starts in Button6, which sets
' BrowserFlag and opens the category page. AxWebBrowser1_BeforeNavigate2 then intercepts the
' submit, extracts the category code into CodeBuf and UrlBuf, and sends the code to the category
' API in AxWebBrowser2. LoadSettingXML deserializes a SettingData file and copies its arrays into
' the payment, bank and shipping controls and the ShipLink field; a missing or unreadable file
' leads to SettingForm. The remaining handlers keep enabled states and placeholder text in step
' with the user's choices.
Imports System.IO
Imports System.ComponentModel
Imports System.Web
Imports System.Text
Imports System.Xml.Serialization

Imports Microsoft.VisualBasic.ControlChars
Imports AxSHDocVw

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the selected category up one row by swapping the first column, second column and Tag
    ''' with the row above; the ListViewItem objects stay in place and only their contents trade
    ''' places. It acts only when exactly one row is selected, and does nothing on the first row.
    ''' Tags pass through CStr, so both rows end up holding string tags.
    ''' </summary>
    Private Sub CategoryItemUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoryItemUp.Click, MenuItem42.Click
        Dim temp As String
        Dim temp2 As String
        Dim temp3 As String

        If (CategoryList.SelectedItems.Count <> 1) Then Return

        If (CategoryList.SelectedItems(0).Index <> 0) Then
            temp = CategoryList.SelectedItems(0).SubItems(0).Text
            temp2 = CategoryList.SelectedItems(0).SubItems(1).Text
            temp3 = CStr(CategoryList.SelectedItems(0).Tag)
            CategoryList.Items(CategoryList.SelectedItems(0).Index).SubItems(0).Text = CategoryList.Items(CategoryList.SelectedItems(0).Index - 1).SubItems(0).Text
            CategoryList.Items(CategoryList.SelectedItems(0).Index).SubItems(1).Text = CategoryList.Items(CategoryList.SelectedItems(0).Index - 1).SubItems(1).Text
            CategoryList.Items(CategoryList.SelectedItems(0).Index).Tag = CategoryList.Items(CategoryList.SelectedItems(0).Index - 1).Tag
            CategoryList.Items(CategoryList.SelectedItems(0).Index - 1).SubItems(0).Text = temp
            CategoryList.Items(CategoryList.SelectedItems(0).Index - 1).SubItems(1).Text = temp2
            CategoryList.Items(CategoryList.SelectedItems(0).Index - 1).Tag = temp3
            ' Marks the row that now holds the moved content as selected; every read of
            ' SelectedItems(0) above happens before this line, while the original row is still the
            ' only selection.
            CategoryList.Items(CategoryList.SelectedItems(0).Index - 1).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the up handler: swaps the name, second column and Tag with the row below, with a
    ''' single selection required.
    ''' </summary>
    Private Sub CategoryItemDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoryItemDown.Click, MenuItem43.Click
        Dim temp As String
        Dim temp2 As String
        Dim temp3 As String

        If (CategoryList.SelectedItems.Count <> 1) Then Return

        ' Guards the last row, which has no row below to swap with.
        If (CategoryList.SelectedItems(0).Index <> CategoryList.Items.Count - 1) Then
            temp = CategoryList.SelectedItems(0).SubItems(0).Text
            temp2 = CategoryList.SelectedItems(0).SubItems(1).Text
            temp3 = CStr(CategoryList.SelectedItems(0).Tag)
            CategoryList.Items(CategoryList.SelectedItems(0).Index).SubItems(0).Text = CategoryList.Items(CategoryList.SelectedItems(0).Index + 1).SubItems(0).Text
            CategoryList.Items(CategoryList.SelectedItems(0).Index).SubItems(1).Text = CategoryList.Items(CategoryList.SelectedItems(0).Index + 1).SubItems(1).Text
            CategoryList.Items(CategoryList.SelectedItems(0).Index).Tag = CategoryList.Items(CategoryList.SelectedItems(0).Index + 1).Tag
            CategoryList.Items(CategoryList.SelectedItems(0).Index + 1).SubItems(0).Text = temp
            CategoryList.Items(CategoryList.SelectedItems(0).Index + 1).SubItems(1).Text = temp2
            CategoryList.Items(CategoryList.SelectedItems(0).Index + 1).Tag = temp3
            ' Selects the row that received the moved content; done last so the earlier
            ' SelectedItems(0) lookups still refer to the original row.
            CategoryList.Items(CategoryList.SelectedItems(0).Index + 1).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Intercepts navigation in the category browser only while BrowserFlag is "Category"; other
    ''' flags, such as "CategoryByKeyword" set by Button6, let navigation proceed untouched. A
    ''' chosen category, whether posted or in the query string, becomes a lookup on the category API
    ''' in AxWebBrowser2, and the original navigation is cancelled.
    ''' </summary>
    Private Sub AxWebBrowser1_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles AxWebBrowser1.BeforeNavigate2
        Dim Selection As String
        Dim UrlStr As String

        If BrowserFlag = "Category" Then

            ' An exact match on the old submit page shows a notice and cancels the navigation.
            If e.uRL = "http://auctions.yahoo.co.jp/jp/0-submit.html" Then
                MessageBox.Show("旧カテゴリページはご利用いただけません。")
                e.cancel = True

            ElseIf e.uRL Like "http://list*.auctions.yahoo.co.jp/jp/show/submit" Then
                ' This branch matches a post to the submit page with no query string, because the
                ' Like pattern ends at "submit"; the leading * accepts any list host. With no post
                ' body nothing is done and navigation continues.
                If Not (e.postData Is Nothing) Then
                    UrlStr = Encoding.ASCII.GetString(e.postData)
                    If UrlStr.IndexOf("category=") <> -1 Then
                        ' Nine is the length of "category=", so the cut starts at the value.
                        ' For the post body "a=1&category=2084&b=2" the value is "2084"; when
                        ' no "&" follows, the value runs to the end of the body.
                        Selection = UrlStr.Substring(UrlStr.IndexOf("category=") + 9)
                        If Selection.IndexOf("&") <> -1 Then Selection = Selection.Substring(0, Selection.IndexOf("&"))
                        CodeBuf = Selection
                        ' Rebuilds a GET form of the request, so a posted code of 2084 gives
                        ' "...submit?category=2084&cc=jp".
                        UrlBuf = e.uRL + "?category=" + CodeBuf + "&cc=jp"
                        AxWebBrowser2.Navigate("http://www.category-api.example/api/getCategory/index.php?cid=" + Selection)
                        ' Cancelling keeps browser 1 from loading the post result while browser 2
                        ' performs the lookup.
                        e.cancel = True
                    End If
                End If

            ElseIf e.uRL Like "http://list*.auctions.yahoo.co.jp/jp/show/submit?category=*" Then
                ' In the Like pattern above, ? matches any single character, so the query marker
                ' is not checked literally; this IndexOf test still requires "category=" in the
                ' URL.
                If e.uRL.IndexOf("category=") <> -1 Then
                    Selection = e.uRL.Substring(e.uRL.IndexOf("category=") + 9)
                    If Selection.IndexOf("&") <> -1 Then Selection = Selection.Substring(0, Selection.IndexOf("&"))
                    CodeBuf = Selection
                    ' The URL already carries the code, so it is stored as is, unlike the post
                    ' branch, which appends cc=jp.
                    UrlBuf = e.uRL
                    AxWebBrowser2.Navigate("http://www.category-api.example/api/getCategory/index.php?cid=" + Selection)
                    e.cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Previews the listing period in Label24 and the end date in Label37. It reads
    ''' AucClosingTime.SelectedIndex as an hour from 0 to 23 and compares it with the current hour,
    ''' and it runs when either combo box changes. Dates are shown as yyyy/MM/dd followed by the
    ''' first character of that date's weekday name.
    ''' </summary>
    Private Sub AucClosingTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AucTerm.SelectedIndexChanged, AucClosingTime.SelectedIndexChanged

        If AucClosingTime.SelectedIndex <= Date.Now.Hour Then
            If AucClosingTime.SelectedIndex < Date.Now.Hour - 12 Then
                Label24.Text = "期間：" & (AucTerm.SelectedIndex + 1).ToString & "日"
                Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 2).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 2), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
            Else
                Label24.Text = "期間：" & (AucTerm.SelectedIndex + 0).ToString & "日"
                Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 1), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
            End If
        Else
            If AucClosingTime.SelectedIndex >= Date.Now.Hour + 12 Then
                Label24.Text = "期間：" & (AucTerm.SelectedIndex + 0).ToString & "日"
                Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 1), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
            Else
                Label24.Text = "期間：" & (AucTerm.SelectedIndex + 1).ToString & "日"
                Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 1), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
            End If
        End If

        If Date.Now.Hour < 12 And AucTerm.SelectedIndex = 0 And AucClosingTime.SelectedIndex <= Date.Now.Hour Then
            Label24.Text = "期間：" & (AucTerm.SelectedIndex + 0).ToString & "日"
            Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 1), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
        ElseIf Date.Now.Hour >= 12 And AucTerm.SelectedIndex = 6 And AucClosingTime.SelectedIndex > Date.Now.Hour Then
            Label24.Text = "期間：" & (AucTerm.SelectedIndex + 0).ToString & "日"
            Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 1), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
        Else
            Label24.Text = "期間：" & (AucTerm.SelectedIndex + 1).ToString & "日"
            Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 1), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
        End If

        ' Both branches of this block set both labels. Morning example, with the hour at 10 and
        ' term index 2: closing hour 23 is beyond 10+12, giving a date 2 days ahead and "2日".
        ' Closing hour 15 gives 3 days ahead and "3日". Closing hour 8 gives 3 days ahead and "2日".
        If Now.Hour <= 12 Then

            If Now.Hour + 12 < AucClosingTime.SelectedIndex Then
                Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 0).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 0), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
            Else
                Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 1), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
            End If

            If Now.Hour + 12 < AucClosingTime.SelectedIndex Or AucClosingTime.SelectedIndex <= Now.Hour Then
                Label24.Text = "期間：" & (AucTerm.SelectedIndex + 0).ToString & "日"
            Else
                Label24.Text = "期間：" & (AucTerm.SelectedIndex + 1).ToString & "日"
            End If

        Else
            ' Afternoon example, with the hour at 20 and term index 2: closing hour 5 is below
            ' 20-12=8, so the date is 4 days ahead and the text is "3日". Closing hour 10 lies
            ' within 8 to 20, so the date is 3 days ahead and the text is "2日".
            If Now.Hour - 12 > AucClosingTime.SelectedIndex Then
                Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 2).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 2), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
            Else
                Label37.Text = Date.Now.AddDays(AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & WeekdayName(Weekday(Date.Now.AddDays(AucTerm.SelectedIndex + 1), FirstDayOfWeek.Sunday)).Substring(0, 1) & ")"
            End If

            If Now.Hour - 12 <= AucClosingTime.SelectedIndex And AucClosingTime.SelectedIndex <= Now.Hour Then
                Label24.Text = "期間：" & (AucTerm.SelectedIndex + 0).ToString & "日"
            Else
                Label24.Text = "期間：" & (AucTerm.SelectedIndex + 1).ToString & "日"
            End If
        End If

        ' A first-term choice that came out as zero days is shown in hours instead. With the hour
        ' at 10, closing hour 23 gives 13 hours; closing hour 8 wraps past midnight to 8-10+24 =
        ' 22 hours.
        If AucTerm.SelectedIndex = 0 And Label24.Text = "期間：0日" Then
            If Now.Hour - AucClosingTime.SelectedIndex < 0 Then
                Label24.Text = "期間：" & (AucClosingTime.SelectedIndex - Now.Hour).ToString & "時間"
            Else
                Label24.Text = "期間：" & (AucClosingTime.SelectedIndex - Now.Hour + 24).ToString & "時間"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Text in the keyword box, other than empty or the placeholder, opens the keyword form of the
    ''' category page with the flag "CategoryByKeyword". Otherwise the plain page opens with
    ''' "Category", the flag the BeforeNavigate2 handler acts on. The flag is set before Navigate so
    ''' it is in place when navigation events fire.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        If CateKeyword.Text <> "" And CateKeyword.Text <> "検索キーワード" Then
            BrowserFlag = "CategoryByKeyword"
            AxWebBrowser1.Navigate("http://list.auctions.yahoo.co.jp/jp/show/topsubmit?type=1")
        Else
            BrowserFlag = "Category"
            AxWebBrowser1.Navigate("http://list.auctions.yahoo.co.jp/jp/show/topsubmit")
        End If
    End Sub

    ''' <summary>
    ''' Placeholder behaviour: on focus the hint text is cleared so typing starts empty, and the
    ''' LostFocus handler restores it when the box is left empty. Button6 treats the hint as no
    ''' keyword.
    ''' </summary>
    Private Sub CateKeyword_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CateKeyword.GotFocus
        If CateKeyword.Text = "検索キーワード" Then
            CateKeyword.Text = ""
        End If
    End Sub

    Private Sub CateKeyword_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CateKeyword.LostFocus
        If CateKeyword.Text = "" Then
            CateKeyword.Text = "検索キーワード"
        End If
    End Sub

    ''' <summary>
    ''' Reads a SettingData from FilePath with XmlSerializer and copies it into the form. It is
    ''' declared without a return type and returns no value. A deserialization error closes the
    ''' stream in Finally and then propagates to the caller, since that Try has no Catch.
    ''' </summary>
    Public Function LoadSettingXML(ByVal FilePath As String)

        If File.Exists(FilePath) Then
            Dim FileStatus As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
            Dim Reader As New XmlSerializer(GetType(SettingData))
            Dim Setting As New SettingData
            Try
                Setting = DirectCast(Reader.Deserialize(FileStatus), SettingData)
            Finally
                FileStatus.Close()
            End Try

            ' Any exception while copying ends in the Catch below, which deletes the file and
            ' opens a local SettingForm modally. Examples are an array shorter than the indexes
            ' read, or a missing link that makes IndexOf fail. That local form is separate from
            ' the SettingForm field used by MenuItem22.
            Try
                UserID = Setting.UserID
                Password = Setting.Password
                EndingConfirm = Setting.CheckEndingConfirm
                FinalCheck.Checked = Setting.CheckFinalConfirm
                ' Payment methods fill 4 slots, and bank and shipping names fill 10 each; each
                ' shipping name goes to both its checkbox and its label.
                paymethod1.Text = Setting.PayMethod(0)
                paymethod2.Text = Setting.PayMethod(1)
                paymethod3.Text = Setting.PayMethod(2)
                paymethod4.Text = Setting.PayMethod(3)
                chkaspj8.Text = Setting.BankName(0)
                chkaspj9.Text = Setting.BankName(1)
                chkaspj2.Text = Setting.BankName(2)
                chkaspj11.Text = Setting.BankName(3)
                chkaspj10.Text = Setting.BankName(4)
                bkname6.Text = Setting.BankName(5)
                bkname7.Text = Setting.BankName(6)
                bkname8.Text = Setting.BankName(7)
                bkname9.Text = Setting.BankName(8)
                bkname10.Text = Setting.BankName(9)
                shipname1.Text = Setting.ShipName(0)
                shipname2.Text = Setting.ShipName(1)
                shipname3.Text = Setting.ShipName(2)
                shipname4.Text = Setting.ShipName(3)
                shipname5.Text = Setting.ShipName(4)
                shipname6.Text = Setting.ShipName(5)
                shipname7.Text = Setting.ShipName(6)
                shipname8.Text = Setting.ShipName(7)
                shipname9.Text = Setting.ShipName(8)
                shipname10.Text = Setting.ShipName(9)
                shiplabel1.Text = Setting.ShipName(0)
                shiplabel2.Text = Setting.ShipName(1)
                shiplabel3.Text = Setting.ShipName(2)
                shiplabel4.Text = Setting.ShipName(3)
                shiplabel5.Text = Setting.ShipName(4)
                shiplabel6.Text = Setting.ShipName(5)
                shiplabel7.Text = Setting.ShipName(6)
                shiplabel8.Text = Setting.ShipName(7)
                shiplabel9.Text = Setting.ShipName(8)
                shiplabel10.Text = Setting.ShipName(9)
                shipvalue1.Text = Setting.ShipLink(0)
                shipvalue2.Text = Setting.ShipLink(1)
                shipvalue3.Text = Setting.ShipLink(2)
                shipvalue4.Text = Setting.ShipLink(3)
                shipvalue5.Text = Setting.ShipLink(4)
                shipvalue6.Text = Setting.ShipLink(5)
                shipvalue7.Text = Setting.ShipLink(6)
                shipvalue8.Text = Setting.ShipLink(7)
                shipvalue9.Text = Setting.ShipLink(8)
                shipvalue10.Text = Setting.ShipLink(9)
                ' The ShipLink field is filled before the list checks below, which read from the
                ' field and not from Setting.
                ShipLink(0) = Setting.ShipLink(0)
                ShipLink(1) = Setting.ShipLink(1)
                ShipLink(2) = Setting.ShipLink(2)
                ShipLink(3) = Setting.ShipLink(3)
                ShipLink(4) = Setting.ShipLink(4)
                ShipLink(5) = Setting.ShipLink(5)
                ShipLink(6) = Setting.ShipLink(6)
                ShipLink(7) = Setting.ShipLink(7)
                ShipLink(8) = Setting.ShipLink(8)
                ShipLink(9) = Setting.ShipLink(9)

                ' Slots 7 to 10 can hold a comma-separated choice list. "a,b,c" becomes three
                ' dropdown items, the list is enabled and the text box cleared. A value without a
                ' comma leaves the list disabled and the link in the text box. Clearing first
                ' keeps a reload from appending duplicate items.
                shiplist7.Items.Clear()
                If ShipLink(6).IndexOf(",") <> -1 Then
                    Dim Lists7() As String
                    Lists7 = ShipLink(6).Split(","c)
                    shiplist7.Items.AddRange(Lists7)
                    shiplist7.Enabled = True
                    shipvalue7.Text = ""
                Else
                    shiplist7.Enabled = False
                End If

                shiplist8.Items.Clear()
                If ShipLink(7).IndexOf(",") <> -1 Then
                    Dim Lists8() As String
                    Lists8 = ShipLink(7).Split(","c)
                    shiplist8.Items.AddRange(Lists8)
                    shiplist8.Enabled = True
                    shipvalue8.Text = ""
                Else
                    shiplist8.Enabled = False
                End If

                shiplist9.Items.Clear()
                If ShipLink(8).IndexOf(",") <> -1 Then
                    Dim Lists9() As String
                    Lists9 = ShipLink(8).Split(","c)
                    shiplist9.Items.AddRange(Lists9)
                    shiplist9.Enabled = True
                    shipvalue9.Text = ""
                Else
                    shiplist9.Enabled = False
                End If

                shiplist10.Items.Clear()
                If ShipLink(9).IndexOf(",") <> -1 Then
                    Dim Lists10() As String
                    Lists10 = ShipLink(9).Split(","c)
                    shiplist10.Items.AddRange(Lists10)
                    shiplist10.Enabled = True
                    shipvalue10.Text = ""
                Else
                    shiplist10.Enabled = False
                End If

            Catch ex As Exception
                File.Delete(FilePath)
                MessageBox.Show("設定ファイルの読み込みに失敗しました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim SettingForm As New SettingForm(Me)
                SettingForm.ShowDialog()
            End Try

        Else

            ' With no file, the user is prompted to set up first and the settings form opens
            ' modally, so this call returns only after that dialog closes.
            MessageBox.Show("初期設定を行ってください。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim SettingForm As New SettingForm(Me)
            SettingForm.ShowDialog()
        End If

    End Function

    ''' <summary>
    ''' Keeps a single modeless settings window. A new one is made only when none exists or the
    ''' previous one is disposed, as after it is closed; otherwise the existing instance is shown
    ''' again.
    ''' </summary>
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        If SettingForm Is Nothing Then
            SettingForm = New SettingForm(Me)
        Else
            If (SettingForm.IsDisposed) Then
                SettingForm = New SettingForm(Me)
            End If
        End If
        SettingForm.Show()
    End Sub

    ''' <summary>
    ''' This checkbox enables or disables all ten bank name controls as a group; their text is left
    ''' unchanged.
    ''' </summary>
    Private Sub chkaspj1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkaspj1.CheckedChanged
        If chkaspj1.Checked = True Then
            chkaspj8.Enabled = True
            chkaspj9.Enabled = True
            chkaspj2.Enabled = True
            chkaspj10.Enabled = True
            chkaspj11.Enabled = True
            bkname6.Enabled = True
            bkname7.Enabled = True
            bkname8.Enabled = True
            bkname9.Enabled = True
            bkname10.Enabled = True
        Else
            chkaspj8.Enabled = False
            chkaspj9.Enabled = False
            chkaspj2.Enabled = False
            chkaspj10.Enabled = False
            chkaspj11.Enabled = False
            bkname6.Enabled = False
            bkname7.Enabled = False
            bkname8.Enabled = False
            bkname9.Enabled = False
            bkname10.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reuses the preview handler, passing Nothing for both sender and event data.
    ''' </summary>
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        HtmlPreview_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each shipping checkbox enables its matching value box; the value text stays when the box is
    ''' disabled.
    ''' </summary>
    Private Sub shipname1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname1.CheckedChanged
        shipvalue1.Enabled = shipname1.Checked
    End Sub

    Private Sub shipname2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname2.CheckedChanged
        shipvalue2.Enabled = shipname2.Checked
    End Sub

    Private Sub shipname3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname3.CheckedChanged
        shipvalue3.Enabled = shipname3.Checked
    End Sub

    Private Sub shipname4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname4.CheckedChanged
        shipvalue4.Enabled = shipname4.Checked
    End Sub

    Private Sub shipname5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname5.CheckedChanged
        shipvalue5.Enabled = shipname5.Checked
    End Sub

End Class
