' Runs the bulk-listing side of this form: it steps through the ListView rows one at a time,
' steers the embedded web browser to each row's listing page, and uploads that row's pictures as a
' hand-built multipart/form-data POST. StartNextItem is the hub. It advances CurrentItem and the
' progress bar, loads the row's Tag into CurrentSellingData and navigates, and each picture
' failure in PictureAllUpload writes a status into sub-item 7 and calls it again. A reservation
' path uses Timer1 to start the run at the picked time, and the remaining handlers keep the
' browser wrapper, window layout and row order in step with the form.
Imports System.IO
Imports System.Xml.Serialization

Partial Public Class SubmitAuction
    Inherits System.Windows.Forms.Form


#Region "一括出品の作業部分"

    ''' <summary>
    ''' Builds the POST body in a fixed order: picture 1 part, picture 2 part, picture 3 part, then
    ''' the hidden form fields and the closing boundary, and sends it with the page's Referer and
    ''' cookie. Picture 1 is required. With an empty path its buffers stay Nothing, so the length
    ''' sum at the ReDim throws and the Catch reports error (4).
    ''' </summary>
    Private Sub PictureAllUpload()
        Dim Ref As String

        Dim Pic1() As Byte
        Dim Pic2() As Byte
        Dim Pic3() As Byte

        Dim Pic1HedderData() As Byte
        Dim Pic2HedderData() As Byte
        Dim Pic3HedderData() As Byte

        Dim FooterImput As String
        Dim FooterBytes() As Byte

        Dim boundary As String
        Dim header As String

        Dim postData() As Byte

        Dim inputElement As Object

        Dim HasImage2 As Boolean

        Dim j As Integer
        Dim offset As Integer

        Try
            ' The POST goes to the current page URL with the first form's action string appended
            ' to it.
            Ref = AxWebBrowser1.LocationURL + AxWebBrowser1.Document.forms(0).action

            boundary = "=BorderLine="

            header = "Referer: " + AxWebBrowser1.LocationURL + vbCrLf + _
             "Content-Type: multipart/form-data; boundary=" + boundary + _
             "" + vbCrLf + _
             "Cookie: " + AxWebBrowser1.Document.cookie + vbCrLf

            HasImage2 = True

            If Not (CurrentSellingData.PicturePath(0) = "") Then
                Dim f As New IO.FileInfo(CurrentSellingData.PicturePath(0))

                If f.Exists AndAlso f.Length > 0 Then

                    Dim br As New BinaryReader(f.OpenRead())
                    Pic1 = br.ReadBytes(CType(Int(f.Length), Integer))
                    br.Close()

                    If f.Extension.ToLower = ".gif" Then
                        ' Only the first part starts straight at the boundary. Every later part,
                        ' and the footer, begins with vbCrLf, which ends the preceding file bytes
                        ' before the next boundary line.
                        Pic1HedderData = System.Text.Encoding.ASCII.GetBytes("--" + boundary + vbCrLf + _
                         "Content-Disposition: form-data; name=""ImageFile1""; filename=""" + f.Name + """" + vbCrLf + _
                         "Content-Type: image/gif" + vbCrLf + _
                         "" + vbCrLf)
                    Else
                        Pic1HedderData = System.Text.Encoding.ASCII.GetBytes("--" + boundary + vbCrLf + _
                            "Content-Disposition: form-data; name=""ImageFile1""; filename=""" + f.Name + """" + vbCrLf + _
                            "Content-Type: image/pjpeg" + vbCrLf + _
                            "" + vbCrLf)
                    End If
                Else
                    ListView.Items(CurrentItem).SubItems(7).Text = "画像エラー(1)"

                    StartNextItem()
                    Exit Sub
                End If
            End If

            If Not (CurrentSellingData.PicturePath(1) = "") Then
                Dim f As New IO.FileInfo(CurrentSellingData.PicturePath(1))
                If f.Exists AndAlso f.Length > 0 Then

                    Dim br As New BinaryReader(f.OpenRead())
                    Pic2 = br.ReadBytes(CType(Int(f.Length), Integer))
                    br.Close()

                    If f.Extension.ToLower = ".gif" Then
                        Pic2HedderData = System.Text.Encoding.ASCII.GetBytes(vbCrLf + "--" + boundary + vbCrLf + _
                         "Content-Disposition: form-data; name=""ImageFile2""; filename=""" + f.Name + """" + vbCrLf + _
                         "Content-Type: image/gif" + vbCrLf + _
                         "" + vbCrLf)
                    Else
                        Pic2HedderData = System.Text.Encoding.ASCII.GetBytes(vbCrLf + "--" + boundary + vbCrLf + _
                            "Content-Disposition: form-data; name=""ImageFile2""; filename=""" + f.Name + """" + vbCrLf + _
                            "Content-Type: image/pjpeg" + vbCrLf + _
                            "" + vbCrLf)
                    End If
                Else
                    ListView.Items(CurrentItem).SubItems(7).Text = "画像エラー(2)"

                    StartNextItem()
                    Exit Sub
                End If
            Else
                ' With no second picture, an empty ImageFile2 part with a blank filename is still
                ' sent, so the form field is present but carries no data.
                Pic2HedderData = System.Text.Encoding.ASCII.GetBytes(vbCrLf + "--" + boundary + vbCrLf + _
                    "Content-Disposition: form-data; name=""ImageFile2""; filename=""""" + vbCrLf + _
                    "Content-Type: application/octet-stream" + vbCrLf + _
                    "" + vbCrLf)

                Pic2 = New Byte() {}
                HasImage2 = False
            End If

            ' The HasImage2 rule means that when picture 2 is empty, picture 3 is never read and no
            ' ImageFile3 part is sent at all. When picture 2 is set but picture 3 is empty, an
            ' empty ImageFile3 part is still sent.
            If CurrentSellingData.PicturePath(2) <> "" And HasImage2 Then
                Dim f As New IO.FileInfo(CurrentSellingData.PicturePath(2))

                If f.Exists AndAlso f.Length > 0 Then

                    Dim br As New BinaryReader(f.OpenRead())
                    Pic3 = br.ReadBytes(CType(Int(f.Length), Integer))
                    br.Close()

                    If f.Extension.ToLower = ".gif" Then
                        Pic3HedderData = System.Text.Encoding.ASCII.GetBytes( _
                          vbCrLf + "--" + boundary + vbCrLf + _
                         "Content-Disposition: form-data; name=""ImageFile3""; filename=""" + f.Name + """" + vbCrLf + _
                         "Content-Type: image/gif" + vbCrLf + _
                         "" + vbCrLf)
                    Else
                        Pic3HedderData = System.Text.Encoding.ASCII.GetBytes( _
                          vbCrLf + "--" + boundary + vbCrLf + _
                         "Content-Disposition: form-data; name=""ImageFile3""; filename=""" + f.Name + """" + vbCrLf + _
                         "Content-Type: image/pjpeg" + vbCrLf + _
                         "" + vbCrLf)
                    End If
                Else
                    ListView.Items(CurrentItem).SubItems(7).Text = "画像エラー(3)"

                    StartNextItem()
                    Exit Sub
                End If
            Else
                If HasImage2 Then
                    Pic3HedderData = System.Text.Encoding.ASCII.GetBytes(vbCrLf + "--" + boundary + vbCrLf + _
                     "Content-Disposition: form-data; name=""ImageFile3""; filename=""""" + vbCrLf + _
                     "Content-Type: application/octet-stream" + vbCrLf + _
                     "" + vbCrLf)
                Else
                    Pic3HedderData = New Byte() {}
                End If
                Pic3 = New Byte() {}
            End If

            '以下フッダーのtextデータ処理
            FooterImput = vbCrLf
            For Each inputElement In AxWebBrowser1.Document.forms(0).getElementsByTagName("input")
                If inputElement.name <> Nothing AndAlso inputElement.type = "hidden" Then

                    FooterImput = FooterImput + _
                        "--" + boundary + vbCrLf + _
                        "Content-Disposition: form-data; name=""" + inputElement.name + """" + vbCrLf + _
                        vbCrLf + _
                        inputElement.value + vbCrLf
                End If
            Next

            FooterImput = FooterImput + "--" + boundary + "--" + vbCrLf

            ' Part headers are ASCII, but the footer is encoded as EUC-JP, so Japanese values in
            ' hidden fields reach the server in that encoding.
            FooterBytes = System.Text.Encoding.GetEncoding("euc-jp").GetBytes(FooterImput)

            ' The buffer is sized to the exact sum of the seven pieces. For example, with a
            ' 120-byte header and a 2000-byte picture 1, picture 1 data occupies offsets 120 to
            ' 2119, and the second header starts at 2120.
            ReDim postData(Pic1HedderData.Length + Pic2HedderData.Length + Pic3HedderData.Length + Pic1.Length + Pic2.Length + Pic3.Length + FooterBytes.Length - 1)

            ' Each piece is copied at the running offset, which is advanced by that piece's
            ' length. The copy order must match the part order above, or boundaries and file bytes
            ' would interleave wrongly.
            offset = 0
            For j = 0 To Pic1HedderData.Length - 1
                postData(offset + j) = Pic1HedderData(j)
            Next
            offset = offset + Pic1HedderData.Length

            For j = 0 To Pic1.Length - 1
                postData(offset + j) = Pic1(j)
            Next
            offset = offset + Pic1.Length

            For j = 0 To Pic2HedderData.Length - 1
                postData(offset + j) = Pic2HedderData(j)
            Next
            offset = offset + Pic2HedderData.Length

            For j = 0 To Pic2.Length - 1
                postData(offset + j) = Pic2(j)
            Next
            offset = offset + Pic2.Length

            For j = 0 To Pic3HedderData.Length - 1
                postData(offset + j) = Pic3HedderData(j)
            Next
            offset = offset + Pic3HedderData.Length

            For j = 0 To Pic3.Length - 1
                postData(offset + j) = Pic3(j)
            Next
            offset = offset + Pic3.Length

            For j = 0 To FooterBytes.Length - 1
                postData(offset + j) = FooterBytes(j)
            Next

            ' Navigate2 carries both the body and the extra headers, so the upload shares the
            ' browser's session instead of a separate HTTP client.
            AxWebBrowser1.Navigate2(Ref, Nothing, Nothing, postData, header)

            header = Nothing
            postData = Nothing

            Pic1HedderData = Nothing
            Pic2HedderData = Nothing
            Pic3HedderData = Nothing

            Pic1 = Nothing
            Pic2 = Nothing
            Pic3 = Nothing

            FooterImput = Nothing
            FooterBytes = Nothing
            Ref = Nothing

            GC.Collect()

        Catch ex As Exception
            ' Any exception in building or sending, including a picture 1 that was never read,
            ' marks the row as image error (4) and moves on to the next row.
            ListView.Items(CurrentItem).SubItems(7).Text = "画像エラー(4)"

            StartNextItem()

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Maps a list index 0 to 17 onto the form value string for that choice. For example, 2 gives
    ''' "9" and 17 gives "8", while 0 and any index outside the range give an empty string.
    ''' </summary>
    Public Function changeWeight(ByVal no As Integer) As String
        Select Case no
            Case 0
                Return ""
            Case 1
                Return "1"
            Case 2
                Return "9"
            Case 3
                Return "2"
            Case 4
                Return "10"
            Case 5
                Return "11"
            Case 6
                Return "3"
            Case 7
                Return "12"
            Case 8
                Return "13"
            Case 9
                Return "14"
            Case 10
                Return "4"
            Case 11
                Return "15"
            Case 12
                Return "16"
            Case 13
                Return "5"
            Case 14
                Return "17"
            Case 15
                Return "6"
            Case 16
                Return "7"
            Case 17
                Return "8"
            Case Else
                Return ""
        End Select

    End Function

    'おまかせ一括 ブラウザ再生成
    Public Function BrowserRenewal() As Object
        ' The old control is disposed before a fresh one is built with the same layout and added
        ' back to Panel2.
        AxWebBrowser1.Dispose()
        GC.Collect()

        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser()
        AxWebBrowser1.ContainingControl = Me
        AxWebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        AxWebBrowser1.Enabled = True
        AxWebBrowser1.Location = New System.Drawing.Point(0, 0)
        AxWebBrowser1.TabIndex = 7
        AxWebBrowser1.TabStop = False

        Panel2.Controls.Add(AxWebBrowser1)

        ' The wrapper is rebuilt last because the previous one wrapped the disposed control.
        Me.BrowserWrapper = New BrowserWrapper(AxWebBrowser1)

    End Function


#End Region


#Region "共通部分"

    ''' <summary>
    ''' Advances to the next row and starts its navigation, or finishes the run when none remain.
    ''' CurrentItem is incremented before the bounds check, so the row that just ended is never
    ''' revisited.
    ''' </summary>
    Private Sub StartNextItem()
        ProgressBar1.Value = _
            ProgressBar1.Value + 1

        CurrentItem = CurrentItem + 1

        BrowserWrapper.ImageOff()
        GC.Collect()

        If CurrentItem < ListView.Items.Count Then
            ' Marks the browser stage that the next page load is expected to handle.
            BrowserFlag = "1_Confirm"

            ' The wait applies only when final check is off and Interval is neither empty nor "0".
            ' A non-numeric Interval throws in Parse, is swallowed, and the wait is skipped.
            If Not FinalCheck.Checked And Not Interval.Text = "" And Not Interval.Text = "0" Then
                Try
                    Dim intv As Integer = Integer.Parse(Interval.Text)

                    ' Counts down one second at a time in the row's status cell. DoEvents keeps
                    ' the form repainting while Sleep blocks the UI thread.
                    For i As Integer = 0 To intv - 1
                        ListView.Items(CurrentItem).SubItems(7).Text = _
                            "待ち時間（" + (intv - i).ToString + "秒）"
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(1000)
                    Next
                Catch

                End Try
            End If

            ListView.Items(CurrentItem).SubItems(7).Text = "処理中"
            ListView.Items(CurrentItem).Selected = True

            CurrentSellingData = _
                CType(ListView.Items(CurrentItem).Tag, SellingData)

            ' A full CategoryUrl takes precedence, with "&tos=yes" appended. Otherwise the submit
            ' URL is built from CategoryCode.
            If CurrentSellingData.CategoryUrl <> "" Then
                AxWebBrowser1.Navigate(CurrentSellingData.CategoryUrl + "&tos=yes")
            ElseIf CurrentSellingData.CategoryCode <> "" Then
                AxWebBrowser1.Navigate("http://list.auctions.yahoo.co.jp/jp/show/submit?category=" + CurrentSellingData.CategoryCode + "&cc=jp&tos=yes")
            Else
                ' A row with neither category value is marked and skipped by calling this method
                ' again, so consecutive bad rows are skipped recursively until a valid row or the
                ' end is reached.
                ListView.Items(CurrentItem).SubItems(7).Text = "カテゴリエラー"
                StartNextItem()
            End If
        Else
            ' Clearing BrowserFlag stops the browser stages from acting on later page loads. The
            ' buttons are disabled so the finished run cannot be advanced.
            BrowserFlag = ""
            Cancel.Enabled = False
            FinalCheck.Enabled = False
            goNextSubmit.Enabled = False

            Me.Text = "一括出品 【処理完了】"

            MessageBox.Show( _
                "一括出品処理が完了しました。", "報告", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region

#Region "トップページ表示"

    Private Sub SubmitAuction_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' The wrapper is disposed before the control it wraps, and the Nothing check covers a
        ' browser that is already gone.
        BrowserWrapper.Dispose()
        If Not AxWebBrowser1 Is Nothing Then
            AxWebBrowser1.Dispose()
        End If

        GC.Collect()

    End Sub

    Private Sub AxWebBrowser1_StatusTextChange(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles AxWebBrowser1.StatusTextChange
        StatusBarPanel1.Text = e.text
    End Sub

    Private Sub AxWebBrowser1_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles AxWebBrowser1.BeforeNavigate2
        ' Called before every navigation, including the upload POST, so the wrapper sees each page
        ' change.
        BrowserWrapper.Recall()
    End Sub

#End Region

    ''' <summary>
    ''' Used in final-check mode, where the user confirms each listing manually. Clicking marks the
    ''' current row as a success and advances.
    ''' </summary>
    Private Sub goNextSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles goNextSubmit.Click
        ListView.Items(CurrentItem).SubItems(7).Text = "成功"
        StartNextItem()
    End Sub

    ''' <summary>
    ''' Interval is disabled whenever final check is on, because StartNextItem skips the countdown
    ''' in that mode anyway.
    ''' </summary>
    Private Sub FinalCheck_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FinalCheck.CheckedChanged

        If FinalCheck.Checked Then
            Interval.Enabled = False
            goNextSubmit.Visible = True
        Else
            Interval.Enabled = True
            goNextSubmit.Visible = False
        End If
    End Sub

    Private Function getTerm(ByVal day As Integer, ByVal hour As Integer) As String
        If hour <= System.DateTime.Now.Hour Then

            If hour < System.DateTime.Now.Hour - 12 Then
                getTerm = (day + 1).ToString + "日"
            Else
                getTerm = (day + 0).ToString + "日"
            End If
        Else
            If hour >= System.DateTime.Now.Hour + 12 Then
                getTerm = (day + 0).ToString + "日"
            Else
                getTerm = (day + 1).ToString + "日"
            End If
        End If


        If (System.DateTime.Now.Hour < 12) And (day = 0) And (hour <= System.DateTime.Now.Hour) Then
            getTerm = (day + 0).ToString + "日"
        ElseIf (System.DateTime.Now.Hour >= 12) And (day = 6) And (hour > System.DateTime.Now.Hour) Then
            getTerm = (day + 0).ToString + "日"
        Else
            getTerm = (day + 1).ToString + "日"
        End If

        ' Before or at noon, an end hour later than the current hour by up to twelve hours adds a
        ' day. For example, with day 3, now 10 and hour 15, 22 < 15 and 15 <= 10 are both false,
        ' so the result is "4日".
        If Now.Hour <= 12 Then
            If (Now.Hour + 12 < hour) Or (hour <= Now.Hour) Then
                getTerm = (day + 0).ToString + "日"
            Else
                getTerm = (day + 1).ToString + "日"
            End If
        Else
            ' After noon, an end hour from twelve hours earlier up to the current hour keeps the
            ' day count. Any other hour adds one.
            If (Now.Hour - 12 <= hour) And (hour <= Now.Hour) Then
                getTerm = (day + 0).ToString + "日"
            Else
                getTerm = (day + 1).ToString + "日"
            End If
        End If

        ' A zero-day term is shown in hours instead. For example, with now 10 and hour 5, 10 - 5
        ' is not negative, so the result is 5 - 10 + 24 = "19時間".
        If day = 0 And getTerm = "0日" Then
            If Now.Hour - hour < 0 Then
                getTerm = (hour - Now.Hour).ToString + "時間"
            Else
                getTerm = (hour - Now.Hour + 24).ToString + "時間"
            End If
        End If

    End Function

    Private Sub SubmitAuction_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        BrowserWrapper = New BrowserWrapper(AxWebBrowser1)
        DateTimePicker1.CustomFormat = "MM/dd HH:mm"
        ' The reservation picker cannot be set earlier than the moment the form loads.
        DateTimePicker1.MinDate = System.DateTime.Now
        AucTerm.SelectedIndex = 0
        AucRepeat.SelectedIndex = 0

        ' Saved defaults are optional. When the file exists, Finally closes the stream even if
        ' deserialization fails, although that exception still leaves Load.
        If System.IO.File.Exists(Application.StartupPath + "\Data\omakaseDefault.xml") Then
            Dim fs As New FileStream(Application.StartupPath + "\Data\omakaseDefault.xml", FileMode.Open)
            Dim serializer As _
                    New XmlSerializer(GetType(DefaultInfo))

            Try

                Dim DefaultInfo As DefaultInfo = _
                    CType(serializer.Deserialize(fs), DefaultInfo)

                Interval.Text = DefaultInfo.Interval
                FinalCheck.Checked = DefaultInfo.FinalCheck

            Finally
                fs.Close()
            End Try
        End If

    End Sub


    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem1.Click
        'Menu Delete

        Try
            ' Always removes the first selected row and re-reads the collection, since removal
            ' shrinks it. The progress maximum drops by one per row, so it keeps matching the item
            ' count.
            While ListView.SelectedItems.Count > 0
                ListView.SelectedItems(0).Remove()
                ProgressBar1.Maximum = ProgressBar1.Maximum - 1
            End While
        Catch

        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem2.Click
        'Menu All Select

        Dim Lv As ListViewItem
        For Each Lv In ListView.Items
            Lv.Selected = True
        Next
    End Sub

    Private Sub SubmitAuction_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            Dim i As Integer

            ' Saves window size, location, panel size and every column width into FormsInfo when
            ' the form closes. Any failure is shown, not rethrown, so closing continues.
            FormsInfo.SubmitSize = MyBase.Size
            FormsInfo.SubmitLocation = MyBase.Location

            FormsInfo.SubmitPanel = Panel1.Size

            For i = 0 To ListView.Columns.Count - 1
                FormsInfo.SubmitColumnWidth(i) = _
                    ListView.Columns(i).Width
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub Reserve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reserve.Click

        If ListView.Items.Count = 0 Then
            MessageBox.Show("出品するオークションがありません。")
            Exit Sub
        End If

        If FinalCheck.Checked Then
            If MessageBox.Show( _
                "最終確認を行うにチェックが入っています。" + vbCrLf + _
                "本当に予約しますか？", "確認", _
                MessageBoxButtons.YesNo) = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Starts polling for the reserved time. The option groups and the context menu are locked
        ' so the list cannot change while waiting.
        Timer1.Enabled = True

        GroupBox1.Enabled = False
        GroupBox2.Enabled = False

        ListView.ContextMenu = Nothing

        Start.Enabled = False
        Cancel.Enabled = True
        goNextSubmit.Enabled = True

        BrowserWrapper.ImageOff()

        Me.Text = "一括出品 【予約中】"

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer is stopped before Start_Click is called, so the run begins only once even if a
        ' later tick arrives.
        If DateTime.Compare(System.DateTime.Now, DateTimePicker1.Value) >= 0 Then
            Timer1.Enabled = False

            Start_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        If ListView.SelectedItems.Count = 1 Then
            If ListView.SelectedItems(0).Index <> 0 Then
                ' Moving up: for a row at index 3, nextIndex is 2. After the row is removed,
                ' inserting the copy at 2 puts it before the former index-2 row.
                Dim nextIndex As Integer = ListView.SelectedItems(0).Index - 1

                'http://www.atmarkit.co.jp/fdotnet/dotnettips/050listviewsort/listviewsort.html
                Dim clone As ListViewItem = ListRow.Copy(ListView.SelectedItems(0))

                ListView.SelectedItems(0).Remove()
                ListView.Items.Insert(nextIndex, clone).Selected = True
            Else
                Beep()
            End If
        Else
            MessageBox.Show("出品順を上にずらしたいオークションを1つだけ選択して下さい。")
        End If
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        If ListView.SelectedItems.Count = 1 Then
            If ListView.SelectedItems(0).Index <> ListView.Items.Count - 1 Then
                ' Moving down: for a row at index 3, nextIndex is 4. Once the row is removed the
                ' old index-4 row sits at 3, so inserting at 4 puts the copy just after it.
                Dim nextIndex As Integer = ListView.SelectedItems(0).Index + 1
                Dim clone As ListViewItem = ListRow.Copy(ListView.SelectedItems(0))

                ListView.SelectedItems(0).Remove()
                ListView.Items.Insert(nextIndex, clone).Selected = True

            Else
                Beep()
            End If
        Else
            MessageBox.Show("出品順を下にずらしたいオークションを1つだけ選択して下さい。")
        End If
    End Sub


End Class
