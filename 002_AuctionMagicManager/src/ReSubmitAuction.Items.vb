' Relists auction rows one at a time in an embedded browser, lets the user stage per-row changes,
' and previews the chosen end date. Each row keeps its status in column 12, its relist address in
' column 5 and its current price in column 2. The price, buyout, quantity and negotiation buttons
' write staged values into columns 8 to 11. StartNextItem drives the run: it advances CurrentItem
' and the progress bar, sets BrowserFlag and navigates. Load and Button5 share one XML defaults
' file, which round-trips the same DefaultInfo fields.
Imports System.Threading
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions 'Matchクラスを使うのに必要

Partial Public Class ReSubmitAuction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Advances to the next row, or finishes the run when no row is left; goNextSubmit_Click calls
    ''' it after marking the current row successful.
    ''' </summary>
    Private Sub StartNextItem()
        Me.ProgressBar1.Value += 1
        ' CurrentItem is incremented before the bound check, so CurrentItem equal to Items.Count
        ' is the signal that every row has been handled.
        Me.CurrentItem += 1
        ' Images stay off while relisting; ListView_DoubleClick switches them back on for manual
        ' viewing.
        BrowserWrapper.ImageOff()
        GC.Collect()
        If Me.CurrentItem < Me.ListView.Items.Count Then
            ' BrowserFlag is set before Navigate, so it already names this step when the page
            ' loads; at completion it is reset to an empty string.
            Me.BrowserFlag = "1_Confirm"

            ' The countdown runs only in automatic mode; with FinalCheck on, the user paces the
            ' run through goNextSubmit instead.
            If Me.FinalCheck.Checked = False And Me.Interval.Text <> "" And Me.Interval.Text <> "0" Then
                Try
                    Dim getInt As Integer
                    ' Non-numeric text jumps to the empty Catch, so the row proceeds with no wait;
                    ' a negative value makes the loop run zero times.
                    getInt = Integer.Parse(Me.Interval.Text)

                    ' For an Interval of 3, the status cell shows 3, 2 and then 1 second, one
                    ' second apart; DoEvents keeps the form repainting during each Sleep.
                    For i As Integer = 0 To getInt - 1
                        ListView.Items.Item(CurrentItem).SubItems(12).Text = "待ち時間（" & (getInt - i).ToString & "秒）"
                        Application.DoEvents()
                        Thread.Sleep(1000)
                    Next
                Catch
                End Try
            End If

            ListView.Items.Item(CurrentItem).SubItems(12).Text = "処理中"
            ListView.Items.Item(CurrentItem).Selected = True
            ' The tos=yes parameter is joined to the column 5 address with an ampersand rather
            ' than a question mark.
            AxWebBrowser1.Navigate(ListView.Items.Item(Me.CurrentItem).SubItems(5).Text & "&tos=yes")
        Else
            Me.Text = "一括再出品" & Me.Type & " 【処理完了】"
            Me.BrowserFlag = ""
            ' Disabling Cancel also re-enables double-click browsing, because ListView_DoubleClick
            ' returns early while Cancel is enabled.
            Me.Cancel.Enabled = False
            Me.FinalCheck.Enabled = False
            Me.goNextSubmit.Enabled = False
            ' Only the checked rows relisted here leave the parent list.
            ListRow.RemoveDone(ParentListView, ListView, 12)
            MessageBox.Show("一括再出品処理が完了しました。", "報告", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub AxWebBrowser1_StatusTextChange(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles AxWebBrowser1.StatusTextChange
        Me.StatusBarPanel1.Text = e.text
    End Sub
    ''' <summary>
    ''' Shared by both combo boxes. The AucClosingTime index is read as an hour of the day (Load
    ''' sets it to the current hour) and the AucTerm index as a day count.
    ''' </summary>
    Private Sub AucTerm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AucClosingTime.SelectedIndexChanged, AucTerm.SelectedIndexChanged
        If Me.AucClosingTime.SelectedIndex <= DateTime.Now.Hour Then
            If Me.AucClosingTime.SelectedIndex < DateTime.Now.Hour - 12 Then
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 1).ToString & "日"
                ' The parenthesised suffix is the first character of the culture's weekday name
                ' for the computed date.
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 2).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 2))).Substring(0, 1) & ")"
            Else
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 0).ToString & "日"
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1))).Substring(0, 1) & ")"
            End If
        Else
            If Me.AucClosingTime.SelectedIndex >= DateTime.Now.Hour + 12 Then
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 0).ToString & "日"
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1))).Substring(0, 1) & ")"
            Else
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 1).ToString & "日"
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1))).Substring(0, 1) & ")"
            End If
        End If
        If DateTime.Now.Hour < 12 And Me.AucTerm.SelectedIndex = 0 Then
            If Me.AucClosingTime.SelectedIndex <= DateTime.Now.Hour Then
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 0).ToString & "日"
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1))).Substring(0, 1) & ")"
            End If
        End If
        If DateTime.Now.Hour >= 12 And Me.AucTerm.SelectedIndex = 6 Then
            If Me.AucClosingTime.SelectedIndex > DateTime.Now.Hour Then
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 0).ToString & "日"
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1))).Substring(0, 1) & ")"
            Else
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 1).ToString & "日"
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1))).Substring(0, 1) & ")"
            End If
        End If
        'offering End.text 
        If Now.Hour <= 12 Then
            ' From here both labels are reassigned on every path, so the displayed values come
            ' from this block and the hour adjustment after it. Example: at 10:00 with term index
            ' 5 and closing hour 23, 22 < 23 gives an end date five days ahead.
            If Now.Hour + 12 < Me.AucClosingTime.SelectedIndex Then
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 0).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 0))).Substring(0, 1) & ")"
            Else
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1))).Substring(0, 1) & ")"
            End If
            ' At 10:00 with term 5: closing hour 8 gives 5日 (8 <= 10); closing hour 15 gives 6日;
            ' closing hour 23 gives 5日.
            If Now.Hour + 12 < Me.AucClosingTime.SelectedIndex Or Me.AucClosingTime.SelectedIndex <= Now.Hour Then
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 0).ToString & "日"
            Else
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 1).ToString & "日"
            End If
        Else
            ' Example at 15:00 with term 5: closing hour 2 satisfies 3 > 2, so the end date is
            ' seven days ahead; closing hour 10 gives six days ahead.
            If Now.Hour - 12 > Me.AucClosingTime.SelectedIndex Then
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 2).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 2))).Substring(0, 1) & ")"
            Else
                EndDate.Text = DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1).ToString("yyyy/MM/dd") & "(" & Microsoft.VisualBasic.WeekdayName(Microsoft.VisualBasic.Weekday(DateTime.Now.AddDays(Me.AucTerm.SelectedIndex + 1))).Substring(0, 1) & ")"
            End If
            ' At 15:00, closing hours 3 through 15 keep the term as the day count, while earlier
            ' or later hours add one day.
            If Now.Hour - 12 <= Me.AucClosingTime.SelectedIndex And Me.AucClosingTime.SelectedIndex <= Now.Hour Then
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 0).ToString & "日"
            Else
                Duration.Text = "期間：" & (Me.AucTerm.SelectedIndex + 1).ToString & "日"
            End If
        End If
        ' A zero-day result on the shortest term is shown in hours until closing instead.
        If Me.AucTerm.SelectedIndex = 0 And Duration.Text = "期間：0日" Then
            If Now.Hour - Me.AucClosingTime.SelectedIndex < 0 Then
                Duration.Text = "期間：" & (Me.AucClosingTime.SelectedIndex - Now.Hour).ToString & "時間"
            Else
                ' At 10:00 with closing hour 8, the result is 8 - 10 + 24 = 22時間; the branch above
                ' gives, at 05:00 with closing hour 20, 15時間.
                Duration.Text = "期間：" & (Me.AucClosingTime.SelectedIndex - Now.Hour + 24).ToString & "時間"
            End If
        End If

    End Sub

    Private Sub ReSubmitAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' MinDate is the moment of loading, so earlier dates cannot be picked.
        Me.DateTimePicker1.CustomFormat = "MM/dd HH:mm"
        Me.DateTimePicker1.MinDate = Date.Now
        BrowserWrapper = New BrowserWrapper(AxWebBrowser1)

        ' Assigning SelectedIndex raises the shared SelectedIndexChanged handler, so the duration
        ' and end-date labels are filled before any saved defaults override these built-in ones.
        Me.AucTerm.SelectedIndex = 5
        Me.AucRepeat.SelectedIndex = 3
        Me.AucClosingTime.SelectedIndex = DateTime.Now.Hour
        Me.comboOffer.SelectedIndex = 0
        'Defaultの反映
        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Data\omakaseDefault.xml") Then
            ' The Try has only a Finally, so a malformed file still closes the stream, but the
            ' Deserialize exception propagates out of Load.
            Dim fs As System.IO.FileStream = New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\Data\omakaseDefault.xml", System.IO.FileMode.Open)
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(DefaultInfo))
            Try
                Dim defaultInf As DefaultInfo
                defaultInf = serializer.Deserialize(fs)
                Me.chkAutoExtension.Checked = defaultInf.AutoExtension
                Me.chkCloseEarly.Checked = defaultInf.CloseEarly
                Me.chkminBidRating.Checked = defaultInf.minBidRating
                ' ClosingDate maps to AucTerm, ClosingTime to AucClosingTime and NumOfResubmit to
                ' AucRepeat, the same mapping Button5 writes.
                Me.AucTerm.SelectedIndex = defaultInf.ClosingDate
                Me.AucTerm.SelectedIndex = defaultInf.ClosingDate
                Me.AucClosingTime.SelectedIndex = defaultInf.ClosingTime
                Me.AucRepeat.SelectedIndex = defaultInf.NumOfResubmit
                Me.Interval.Text = defaultInf.Interval
                Me.FinalCheck.Checked = defaultInf.FinalCheck
                Me.chkHacoboon.Checked = defaultInf.Hacoboon
                Me.chkBadRatingRatio.Checked = defaultInf.badRatingRatio
                Me.chkBidCreditLimit.Checked = defaultInf.bidCreditLimit
            Finally
                fs.Close()
            End Try
        End If
    End Sub

    Private Sub ReSubmitAuction_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' The browser control is released explicitly when the form closes.
        If Not Me.AxWebBrowser1 Is Nothing Then
            Me.AxWebBrowser1.Dispose()
        End If
        GC.Collect()
    End Sub

    Private Sub goNextSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles goNextSubmit.Click
        ' Manual-confirmation path: the user approves the current row, which is recorded as 成功
        ' before moving on.
        ListView.Items.Item(CurrentItem).SubItems(12).Text = "成功"
        StartNextItem()
    End Sub

    Private Sub FinalCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinalCheck.CheckedChanged
        ' Manual mode shows the advance button and locks Interval, since StartNextItem skips the
        ' wait when FinalCheck is on.
        If Me.FinalCheck.Checked = True Then
            Me.goNextSubmit.Visible = True
            Me.Interval.Enabled = False
        Else
            Me.goNextSubmit.Visible = False
            Me.Interval.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Stages a new start price in column 8 for each selected row, either as an absolute amount or
    ''' relative to the column 2 price.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim intStartPrice As Integer
        If Me.ListView.SelectedItems.Count < 1 Then
            MessageBox.Show("開始価格を変更するオークションを選択して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim relative As Boolean = False
        Dim item As System.Windows.Forms.ListViewItem
        Dim txt As String
        Try
            ' Commas are stripped and Int truncates the value; zero or unparsable input stages
            ' 変更なし for every selected row.
            intStartPrice = Int(Me.textboxStartPrice.Text.Replace(",", ""))
            If intStartPrice = 0 Then
                txt = "変更なし"
                Exit Try
            End If
            ' A leading sign makes the amount an offset: "+500" on "1,200 円" stages "1,700 円",
            ' while "-2000" gives -800, below 1, so 変更なし.
            If Me.textboxStartPrice.Text.Chars(0) = "+" Or Me.textboxStartPrice.Text.Chars(0) = "-" Then
                relative = True
            End If
            txt = Strings.Format(intStartPrice, "#,##0") & " 円"
        Catch ex As Exception
            txt = "変更なし"
        End Try
        For Each item In ListView.SelectedItems
            If relative = True Then
                Dim temp As Object
                ' Column 2 text such as "1,200 円" loses its comma and yen suffix before the
                ' addition.
                temp = intStartPrice + Int(item.SubItems(2).Text.Replace(",", "").Replace(" 円", ""))
                If temp < 1 Then
                    txt = "変更なし"
                Else
                    txt = Strings.Format(temp, "#,##0") & " 円"
                End If
            End If
            item.SubItems(8).Text = txt
        Next
    End Sub

    ''' <summary>
    ''' Stages a buyout price in column 9. Empty input stages 変更なし, zero stages 即決なし (no buyout),
    ''' and a signed amount is an offset.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim intHopePrice As Integer
        If Me.ListView.SelectedItems.Count < 1 Then
            MessageBox.Show("即決価格を変更するオークションを選択して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim relative As Boolean = False
        Dim item As System.Windows.Forms.ListViewItem
        Dim txt As String
        Try
            If Me.textboxHopePrice.Text = "" Then
                txt = "変更なし"
                Exit Try
            End If
            intHopePrice = Int(Me.textboxHopePrice.Text.Replace(",", ""))
            If intHopePrice = 0 Then
                txt = "即決なし"
                Exit Try
            End If
            If Me.textboxHopePrice.Text.Chars(0) = "+" Or Me.textboxHopePrice.Text.Chars(0) = "-" Then
                relative = True
            End If
            txt = Strings.Format(intHopePrice, "#,##0") & " 円"
        Catch ex As Exception
            txt = "変更なし"
        End Try
        For Each item In Me.ListView.SelectedItems
            If relative = True Then
                Dim temp As Object
                ' Relative buyouts are computed from the column 2 price, not from column 9, and a
                ' result below 1 becomes 即決なし.
                temp = intHopePrice + Int(item.SubItems(2).Text.Replace(",", "").Replace(" 円", ""))
                If temp < 1 Then
                    txt = "即決なし"
                Else
                    txt = Strings.Format(temp, "#,##0") & " 円"
                End If
            End If
            item.SubItems(9).Text = txt
        Next
    End Sub

    ''' <summary>
    ''' Stages a quantity in column 11; only whole values 1 through 9 are accepted, and anything
    ''' else stages 変更なし.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim intQuantity As Integer
        If Me.ListView.SelectedItems.Count < 1 Then
            MessageBox.Show("個数を変更するオークションを選択して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim item As System.Windows.Forms.ListViewItem
        Dim txt As String
        Try
            intQuantity = Int(Me.textboxQuantity.Text)
            If intQuantity < 1 Or intQuantity > 9 Then
                txt = "変更なし"
                Exit Try
            End If
            txt = intQuantity.ToString
        Catch ex As Exception
            txt = "変更なし"
        End Try
        For Each item In Me.ListView.SelectedItems
            item.SubItems(11).Text = txt
        Next
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Me.ListView.SelectedItems.Count < 1 Then
            MessageBox.Show("値下交渉を変更するオークションを選択して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim txt As String = "変更なし"
        ' Index 1 stages allowed (○), index 2 stages refused (×); any other index stages 変更なし in
        ' column 10.
        If Me.comboOffer.SelectedIndex = 1 Then
            txt = "○"
        ElseIf Me.comboOffer.SelectedIndex = 2 Then
            txt = "×"
        End If
        Dim item As System.Windows.Forms.ListViewItem
        For Each item In Me.ListView.SelectedItems
            item.SubItems(10).Text = txt
        Next
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        '2つ選択されたときはダブルクリックしても開かない
        If Me.ListView.SelectedItems.Count <> 1 Then
            Return
        End If
        ' A run in progress keeps Cancel enabled, so manual browsing is blocked until the run
        ' finishes.
        If Me.Cancel.Enabled = True Then
            Return
        End If
        Try
            If Me.ListView.SelectedItems(0).SubItems(0).Text <> "" Then
                BrowserWrapper.ImageOn()
                ' Column 0 holds the auction ID appended to the page address; an empty ID opens
                ' nothing, and navigation errors are ignored.
                Me.AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" & Me.ListView.SelectedItems(0).SubItems(0).Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stages a start price in column 8 as a percentage of the column 2 price.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim change As Double
        If Me.ListView.SelectedItems.Count < 1 Then
            MessageBox.Show("開始価格を変更するオークションを選択して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Try
            ' Plain "80" means 80% (factor 0.8); a signed value is a change, so "+10" gives 1.1
            ' and "-20" gives 0.8.
            change = Int(Me.TextBox1.Text) / 100
            If Me.TextBox1.Text.Chars(0) = "+" Or Me.TextBox1.Text.Chars(0) = "-" Then
                change += 1
            End If
            ' The message does not stop the loop below; unparsable input leaves the factor at 0,
            ' so every row ends up 変更なし.
            If change <= 0 Then
                MessageBox.Show("開始価格（割合）は0以上の値を指定して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
        End Try
        Dim item As System.Windows.Forms.ListViewItem
        For Each item In ListView.SelectedItems
            Dim price As Integer
            Dim txt As String
            Try
                ' For "1,000 円" and "+15", 1000 × 1.15 = 1150, staged as "1,150 円"; fractions are
                ' truncated, so 999 × 0.9 gives 899.
                price = Int(Int(item.SubItems(2).Text.Replace(",", "").Replace(" 円", "")) * change)
                If price < 1 Then
                    txt = "変更なし"
                    Exit Try
                End If
                txt = Strings.Format(price, "#,##0") & " 円"
            Catch ex As Exception
                txt = "変更なし"
            End Try
            item.SubItems(8).Text = txt
        Next
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' FileMode.Create overwrites any earlier defaults file, which Load reads on the next
        ' opening of the form.
        Dim fs As System.IO.FileStream = New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\Data\omakaseDefault.xml", System.IO.FileMode.Create)
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(DefaultInfo))
        Try
            Dim defaultInf As DefaultInfo = New DefaultInfo
            defaultInf.AutoExtension = Me.chkAutoExtension.Checked
            defaultInf.CloseEarly = Me.chkCloseEarly.Checked
            defaultInf.minBidRating = Me.chkminBidRating.Checked
            defaultInf.ClosingDate = Me.AucTerm.SelectedIndex
            defaultInf.ClosingTime = Me.AucClosingTime.SelectedIndex
            defaultInf.NumOfResubmit = Me.AucRepeat.SelectedIndex
            defaultInf.Interval = Me.Interval.Text
            defaultInf.FinalCheck = Me.FinalCheck.Checked
            defaultInf.Hacoboon = Me.chkHacoboon.Checked
            defaultInf.badRatingRatio = Me.chkBadRatingRatio.Checked
            defaultInf.bidCreditLimit = Me.chkBidCreditLimit.Checked
            serializer.Serialize(fs, defaultInf)
        Finally
            fs.Close()
        End Try
        ' The beep is the only confirmation that the defaults were saved.
        Beep()
    End Sub
End Class
