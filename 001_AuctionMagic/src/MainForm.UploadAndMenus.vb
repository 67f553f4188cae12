' Handles the form's upload of up to three item pictures, its menu and link commands,
' drag-and-drop loading and shutdown. PictureAllUpload takes the image paths that the drag-drop
' handler stores in column 2 of PictureList, builds a multipart/form-data body by hand and posts
' it through the embedded browser along with the page's hidden inputs and cookie. Button7_Click
' starts the submit flow and Retry restarts it the same way. Both set BrowserFlag before
' navigating; BrowserFlag is the shared string the second browser's DocumentComplete handler
' checks. Closing saves the app settings and Closed saves the category list.
Imports System.IO
Imports System.Text
Imports System.Web
Imports System.ComponentModel

Partial Public Class MainForm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' A fixed lookup from 0–17 to another number kept as a string, for example 2 gives "9" and 10
  ''' gives "4". Both 0 and any value outside 0–17 give an empty string.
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

  ''' <summary>
  ''' Builds the post body as seven byte blocks, each header followed by its image: Header1, Image1,
  ''' Header2, Image2, Header3, Image3, Tail. Only the first header starts directly with the
  ''' boundary. Each later header begins with a newline that ends the previous part's binary data.
  ''' Any unreadable picture stops the method through Exit Try, and nothing is posted.
  ''' </summary>
  Public Function PictureAllUpload()
    Try
      ' The post target is the current page URL with the first form's action string appended to
      ' it. The boundary declared in the Content-Type header must match bdr, which separates every
      ' part of the body.
      Dim tgtUrl As String = AxWebBrowser1.LocationURL + AxWebBrowser1.Document.forms(0).action
      Dim bdr As String = "=BorderLine="
      Dim sndHeader As String = "Referer: " + AxWebBrowser1.LocationURL + vbNewLine + "Content-Type: multipart/form-data; boundary=" + bdr + "" + vbNewLine + "Cookie: " + AxWebBrowser1.Document.cookie + vbNewLine
      '--cookieを取得してPOST送信
      Dim Image1(), Image2(), Image3(), Tail(), Header1(), Header2(), Header3() As Byte
      Dim Data As String
      Dim headerString1 As String 'ヘッダーデータ
      Dim info1 As System.IO.FileInfo
      Dim bin1 As System.IO.BinaryReader
      Dim info2 As System.IO.FileInfo
      Dim bin2 As System.IO.BinaryReader
      Dim info3 As System.IO.FileInfo
      Dim bin3 As System.IO.BinaryReader
      Dim HasImage2 As Boolean
      Dim byteString() As Byte
      HasImage2 = True

      '画像１開始
      If PictureList.Items.Count > 0 Then
        ' Column 2 of a PictureList row holds the full path added by MainForm_DragDrop. The same
        ' path is sent as the part's filename.
        info1 = New System.IO.FileInfo(PictureList.Items(0).SubItems(2).Text)
        If info1.Exists AndAlso info1.Length > 0 Then
          bin1 = New System.IO.BinaryReader(info1.OpenRead)
          Image1 = bin1.ReadBytes(Int(info1.Length))
          bin1.Close()

          ' Only a ".gif" extension is labelled image/gif. Every other extension, including .jpg
          ' and .jpeg, is labelled image/pjpeg.
          If info1.Extension.ToLower = ".gif" Then
            headerString1 = "--" & bdr & vbNewLine & "Content-Disposition: form-data; name=""ImageFile1""; filename=""" & PictureList.Items(0).SubItems(2).Text & """" & vbNewLine & "Content-Type: image/gif" & vbNewLine & vbNewLine
          Else
            headerString1 = "--" & bdr & vbNewLine & "Content-Disposition: form-data; name=""ImageFile1""; filename=""" & PictureList.Items(0).SubItems(2).Text & """" & vbNewLine & "Content-Type: image/pjpeg" & vbNewLine & vbNewLine
          End If
          Header1 = System.Text.Encoding.ASCII.GetBytes(headerString1)
        Else
          MessageBox.Show("画像ファイル1が開けません。", "画像エラー(1)", MessageBoxButtons.OK, MessageBoxIcon.Information)
          Exit Try
        End If
      End If

      '画像２開始
      If PictureList.Items.Count > 1 Then
        info2 = New System.IO.FileInfo(PictureList.Items(1).SubItems(2).Text)
        If info2.Exists AndAlso info2.Length > 0 Then
          bin2 = New System.IO.BinaryReader(info2.OpenRead)
          Image2 = bin2.ReadBytes(Int(info2.Length))
          bin2.Close()

          If info2.Extension.ToLower = ".gif" Then
            headerString1 = vbNewLine & "--" & bdr & vbNewLine & "Content-Disposition: form-data; name=""ImageFile2""; filename=""" & PictureList.Items(1).SubItems(2).Text & """" & vbNewLine & "Content-Type: image/gif" & vbNewLine & vbNewLine
          Else
            headerString1 = vbNewLine & "--" & bdr & vbNewLine & "Content-Disposition: form-data; name=""ImageFile2""; filename=""" & PictureList.Items(1).SubItems(2).Text & """" & vbNewLine & "Content-Type: image/pjpeg" & vbNewLine & vbNewLine
          End If
          Header2 = System.Text.Encoding.ASCII.GetBytes(headerString1)
        Else
          MessageBox.Show("画像ファイル2が開けません。", "画像エラー(2)", MessageBoxButtons.OK, MessageBoxIcon.Information)
          Exit Try
        End If
      Else
        ' With fewer than two pictures, ImageFile2 is still sent as an empty part. HasImage2 is
        ' cleared, so ImageFile3 then gets no part at all.
        headerString1 = vbNewLine & "--" & bdr & vbNewLine & "Content-Disposition: form-data; name=""ImageFile2""; filename=""""" & vbNewLine & "Content-Type: application/octet-stream" & vbNewLine & vbNewLine
        Header2 = System.Text.Encoding.ASCII.GetBytes(headerString1)
        ' A zero-length array keeps the later length sum and copy loops working when there is no
        ' second image.
        Image2 = New Byte(-1) {}
        HasImage2 = False
      End If

      '画像３開始
      If PictureList.Items.Count > 2 Then
        info3 = New System.IO.FileInfo(PictureList.Items(2).SubItems(2).Text)
        If info3.Exists AndAlso info3.Length > 0 Then
          bin3 = New System.IO.BinaryReader(info3.OpenRead)
          Image3 = bin3.ReadBytes(Int(info3.Length))
          bin3.Close()

          If info3.Extension.ToLower = ".gif" Then
            headerString1 = vbNewLine & "--" & bdr & vbNewLine & "Content-Disposition: form-data; name=""ImageFile3""; filename=""" & PictureList.Items(2).SubItems(2).Text & """" & vbNewLine & "Content-Type: image/gif" & vbNewLine & vbNewLine
          Else
            headerString1 = vbNewLine & "--" & bdr & vbNewLine & "Content-Disposition: form-data; name=""ImageFile3""; filename=""" & PictureList.Items(2).SubItems(2).Text & """" & vbNewLine & "Content-Type: image/pjpeg" & vbNewLine & vbNewLine
          End If
          Header3 = System.Text.Encoding.ASCII.GetBytes(headerString1)
        Else
          MessageBox.Show("画像ファイル3が開けません。", "画像エラー(3)", MessageBoxButtons.OK, MessageBoxIcon.Information)
          Exit Try
        End If
      Else
        ' ImageFile3 gets an empty part only when picture 2 was present. Otherwise Header3 stays
        ' empty and the tail directly follows the ImageFile2 part.
        If HasImage2 Then
          headerString1 = vbNewLine & "--" & bdr & vbNewLine & "Content-Disposition: form-data; name=""ImageFile3""; filename=""""" & vbNewLine & "Content-Type: application/octet-stream" & vbNewLine & vbNewLine
          Header3 = System.Text.Encoding.ASCII.GetBytes(headerString1)
        Else
          Header3 = New Byte(-1) {}
        End If
        Image3 = New Byte(-1) {}
      End If

      ' The leading newline ends the last image or empty part. After it, each named hidden input
      ' of the first form becomes its own text part, and the closing "--boundary--" line ends the
      ' body.
      Data = vbNewLine
      Dim i As Integer
      Dim img As Object
      For Each img In AxWebBrowser1.Document.forms(0).getElementsByTagName("input")
        ' In Visual Basic, comparing a string to Nothing treats Nothing as an empty string, so
        ' inputs with an empty name are skipped as well.
        If img.name <> Nothing Then
          If img.type = "hidden" Then
            Data = Data + ("--" + bdr + vbNewLine + "Content-Disposition: form-data; name=""" + img.name + """" + vbNewLine + vbNewLine + img.value + vbNewLine)
          End If
        End If
      Next
      Data = Data & "--" & bdr & "--" & vbNewLine

      ' The tail holds the hidden field values and is encoded as EUC-JP. The part headers are
      ' encoded as ASCII.
      Tail = System.Text.Encoding.GetEncoding("euc-jp").GetBytes(Data)
      ' The buffer is sized to the exact sum of all seven blocks. For example, one 1000-byte
      ' picture gives Header1 + 1000 + the empty ImageFile2 header + 0 + 0 + 0 + Tail bytes.
      ReDim byteString(Header1.Length + Header2.Length + Header3.Length + Image1.Length + Image2.Length + Image3.Length + Tail.Length - 1)
      '-- バイト配列byteString にデータを合体

      Dim offset As Integer = 0

      ' Each loop copies one block at the running offset, and the offset then advances by that
      ' block's length. The blocks therefore sit back to back in the order the multipart body
      ' needs.
      For i = 0 To Header1.Length - 1
        byteString(offset + i) = Header1(i)
      Next
      offset = offset + Header1.Length

      For i = 0 To Image1.Length - 1
        byteString(offset + i) = Image1(i)
      Next
      offset = offset + Image1.Length

      For i = 0 To Header2.Length - 1
        byteString(offset + i) = Header2(i)
      Next
      offset = offset + Header2.Length

      For i = 0 To Image2.Length - 1
        byteString(offset + i) = Image2(i)
      Next
      offset = offset + Image2.Length

      For i = 0 To Header3.Length - 1
        byteString(offset + i) = Header3(i)
      Next
      offset = offset + Header3.Length

      For i = 0 To Image3.Length - 1
        byteString(offset + i) = Image3(i)
      Next
      offset = offset + Image3.Length

      For i = 0 To Tail.Length - 1
        byteString(offset + i) = Tail(i)
      Next

      ' Passing post data makes the browser send a POST with the extra headers. These include the
      ' copied cookie, so the request carries the page's session.
      AxWebBrowser1.Navigate2(tgtUrl, Nothing, Nothing, byteString, sndHeader)
      sndHeader = Nothing
      byteString = Nothing
    Catch ex As Exception
      MessageBox.Show("画像アップロード中にエラーが発生しました。" & vbNewLine & vbNewLine & ex.ToString, "画像エラー(4)", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Function

  ''' <summary>
  ''' Acts only when BrowserFlag is "Category". It reads the text of the element with id
  ''' categoryPath and passes it to CategoryListAdd. A page without that element makes the
  ''' late-bound call fail, and the catch shows an error instead.
  ''' </summary>
  Private Sub AxWebBrowser2_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser2.DocumentComplete
    If BrowserFlag = "Category" Then    'カテゴリ取得
      Dim element As Object
      Dim path As String

      Try
        element = AxWebBrowser2.Document.getElementById("categoryPath")
        path = element.innerText
        CategoryListAdd(path)
      Catch ex As Exception
        MessageBox.Show("カテゴリの取得に失敗しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

    End If

  End Sub

  Private Sub MainForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    ' Runs after the window has closed. Closing has already saved the app settings, unless the
    ' user cancelled, in which case this handler is not reached.
    SaveCategoryList()
  End Sub

  Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
    ' The progress bar gets 2 steps when there are no pictures and 4 when there are. Retry repeats
    ' the same rule.
    ProgressBar1.Value = 0
    If PictureList.Items.Count = 0 Then
      ProgressBar1.Maximum = 2
    Else
      ProgressBar1.Maximum = 4
    End If

    ' The form data is captured once here. Retry does not recompute it, so later retries keep this
    ' same snapshot.
    CurrentSellingData = OutputSellingData()

    RetryCounter = 0

    SubmitButton.Visible = False
    StatusLabel.Text = "出品条件を確認中"
    ' The flag is set before navigating so that it is already in place when the page load
    ' completes.
    BrowserFlag = "1_Confirm"
    AxWebBrowser1.Navigate("http://list.auctions.yahoo.co.jp/jp/show/submit?category=" & AucCategory.Text & "&cc=jp&tos=yes")

  End Sub

  ''' <summary>
  ''' Returns True when the page body contains the browser's "server not found / DNS error" message,
  ''' and False otherwise.
  ''' </summary>
  Private Function VisibleCheck() As Boolean
    If AxWebBrowser1.Document.body.innerText.indexOf("サーバーが見つからないか、DNS エラーです。") = -1 Then
      Return False
    Else
      Return True
    End If
  End Function

  Private Sub Retry()
    ' The counter is reset only in Button7_Click. The fifth call shows the warning and stops
    ' retrying, and calls one to four restart the confirm step.
    RetryCounter += 1
    If RetryCounter >= 5 Then
      MessageBox.Show("送信エラーが頻発しています。" + vbNewLine + "時間帯をずらしてみるなどの対策を取ってください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Else
      ProgressBar1.Value = 0
      If PictureList.Items.Count = 0 Then
        ProgressBar1.Maximum = 2
      Else
        ProgressBar1.Maximum = 4
      End If
      SubmitButton.Visible = False
      BrowserFlag = "1_Confirm"
      AxWebBrowser1.Navigate("http://list.auctions.yahoo.co.jp/jp/show/submit?category=" & AucCategory.Text & "&cc=jp&tos=yes")
    End If
  End Sub

  Private Sub AucTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AucTitle.TextChanged
    ' The count is in Shift_JIS bytes, not characters. Full-width characters take 2 bytes each, so
    ' 30 of them give 60 (black) and 31 give 62 (red).
    If Encoding.GetEncoding("Shift_JIS").GetByteCount(AucTitle.Text) > 60 Then
      AucTitleLen.ForeColor = Color.Red
    Else
      AucTitleLen.ForeColor = Color.Black
    End If
    AucTitleLen.Text = Encoding.GetEncoding("Shift_JIS").GetByteCount(AucTitle.Text).ToString
  End Sub

  Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
    ' An empty flag makes the plain page loads started from these menu items skip flag-specific
    ' handling. MenuItem18 instead sets "Login".
    BrowserFlag = ""
    AxWebBrowser1.Navigate("http://auctions.yahoo.co.jp/jp/")
  End Sub

  Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
    BrowserFlag = ""
    AxWebBrowser1.Navigate("http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc&.done=http%3A//auctions.yahoo.co.jp/jp")
  End Sub

  Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
    BrowserFlag = "Login"
    AxWebBrowser1.Navigate("http://login.yahoo.co.jp/config/login?.lg=jp&.intl=jp&logout=1&.src=auc")
  End Sub

  Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
    BrowserFlag = ""
    AxWebBrowser1.Navigate("http://user.auctions.yahoo.co.jp/jp/show/mystatus")
  End Sub

  Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
    BrowserFlag = ""
    AxWebBrowser1.Navigate("http://openwatchlist7.auctions.yahoo.co.jp/jp/show/mystatus?select=watchlist&watchclosed=0")
  End Sub

  Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
    BrowserFlag = ""
    AxWebBrowser1.Navigate("http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=selling")
  End Sub

  Private Sub MenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
    BrowserFlag = ""
    AxWebBrowser1.Navigate("http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=closed&hasWinner=1")
  End Sub

  Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem35.Click
    BrowserFlag = ""
    AxWebBrowser1.Navigate("http://openuser.auctions.yahoo.co.jp/jp/show/mystatus?select=bidding")
  End Sub

  Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
    BrowserFlag = ""
    AxWebBrowser1.Navigate("http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=won")
  End Sub

  Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
    BrowserFlag = ""
    AxWebBrowser1.Navigate("https://billing.auctions.yahoo.co.jp/show/billing")
  End Sub

  Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
    BrowserFlag = ""
    AxWebBrowser1.Navigate("http://closeduser.auctions.yahoo.co.jp/jp/show/mystatus?select=closed&hasWinner=0")
  End Sub

  Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
    ' Hides the button first so that it cannot be pressed twice, then clicks the page's submit
    ' element by its id.
    SubmitButton.Visible = False
    Try
      AxWebBrowser1.Document.getElementById("auc_preview_submit").Click()
    Catch ex As Exception
      MessageBox.Show("データの送信時にエラーが発生しました。" + vbNewLine + vbNewLine + ex.ToString, "送信エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
    ' Shows the about box with the Version value.
    MessageBox.Show("おまかせ君エディター" + Version + vbNewLine + vbNewLine & "Copyright 2007-2008 Seltavan All Rights Reserved." + vbTab)
  End Sub

  Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
    System.Diagnostics.Process.Start("mailto:master@seltavan.example?Subject=おまかせ君について")
  End Sub

  Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
    System.Diagnostics.Process.Start("http://www.seltavan.example/")
  End Sub

  Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
    System.Diagnostics.Process.Start("http://www.seltavan.example/prog/aucm/manual/")
  End Sub

  Private Sub MainForm_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
    ' Only file drops are accepted. Anything else shows the no-drop cursor.
    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
      e.Effect = DragDropEffects.Copy
    Else
      e.Effect = DragDropEffects.None
    End If
  End Sub

  Private Sub MainForm_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
    Dim fileList() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
    Dim i As Integer
    Dim info As FileInfo
    ' Files are handled in drop order. Any Exit Sub below, whether from a full picture list or a
    ' "No" answer, drops the remaining files too.
    For i = 0 To fileList.Length - 1
      If fileList(i).Length > 0 Then
        info = New FileInfo(fileList(i))
        If info.Extension.ToLower = ".jpg" Or info.Extension.ToLower = ".jpeg" Or info.Extension.ToLower = ".gif" Then
          ' The list holds at most three pictures. A fourth drop is refused here.
          If PictureList.Items.Count > 2 Then
            MessageBox.Show("3つの画像ファイルがすでに読み込まれています。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
          Else
            ' Files must be non-empty and below 3145728 bytes, the 3MB limit named in the error
            ' message.
            If info.Exists AndAlso (info.Length > 0 And info.Length < 3145728) Then
              ' Count is read after Add, so the number column is 1-based: the first picture shows
              ' "1". The full path goes to column 2, where PictureAllUpload reads it.
              PictureList.Items.Add(Nothing, 0).SubItems.AddRange(New String() {PictureList.Items.Count, info.FullName})
              PictureList.Items(PictureList.Items.Count - 1).Selected = True
            Else
              MessageBox.Show("画像ファイルが見つからないか、ファイルサイズが3MBの上限を超えています。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
          End If
        ElseIf info.Extension.ToLower = ".txt" Then
          If AucTitle.Text <> "" Or AucCom.Text <> "" Then
            If MessageBox.Show("テキストデータ（タイトル及び説明文）を上書きしますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
              Exit Sub
            End If
          End If

          Dim tmpName As String
          If info.Exists Then
            ' Cuts off the four characters of ".txt", then turns each "_}n" code back into a
            ' character that a file name cannot contain. For example, "Q_}7A.txt" gives the title
            ' "Q\A".
            tmpName = info.Name.Substring(0, info.Name.Length - 4)
            tmpName = tmpName.Replace("_}0", """")
            tmpName = tmpName.Replace("_}1", "*")
            tmpName = tmpName.Replace("_}2", "/")
            tmpName = tmpName.Replace("_}3", ":")
            tmpName = tmpName.Replace("_}4", "<")
            tmpName = tmpName.Replace("_}5", ">")
            tmpName = tmpName.Replace("_}6", "?")
            tmpName = tmpName.Replace("_}7", "\")
            tmpName = tmpName.Replace("_}8", "|")
            AucTitle.Text = tmpName
          End If

          If info.Exists AndAlso info.Length > 0 Then
            Dim readtext As StreamReader
            ' The description is read as Shift_JIS. The title is set even for an empty file, but
            ' the description only when the file has content.
            readtext = New StreamReader(fileList(i), System.Text.Encoding.GetEncoding("Shift_JIS"))
            AucCom.Text = readtext.ReadToEnd
            readtext.Close()
          End If
        ElseIf info.Extension.ToLower = ".amx" Then
          ' A non-empty CurrentFile means data is already loaded, so the user is asked before it
          ' is replaced.
          If Not CurrentFile = "" Then
            If MessageBox.Show("現在のデータを保存せずにデータファイルを読み込みますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
              Exit Sub
            End If
          End If
          If info.Exists AndAlso info.Length > 0 Then
            ' The preview image is cleared before the loaded data is put into the form.
            PictureBox.Image = Nothing
            InputSellingData(LoadSellingData(info.FullName))
          End If
        Else
          MessageBox.Show("非対応のファイルフォーマットです。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
      End If
    Next
  End Sub

  Private Sub CategoryList_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryList.SizeChanged
    ' The first column takes the width that is left after a fixed 135 pixels.
    CategoryList.Columns(0).Width = CategoryList.Width - 135
  End Sub

  Private Sub PictureList_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureList.SizeChanged
    ' Column 2, the path column, takes the width that is left after a fixed 55 pixels.
    PictureList.Columns(2).Width = PictureList.Width - 55
  End Sub

  Private Sub MainForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    ' When EndingConfirm is set, the close is not confirmed. Otherwise Cancel is the default
    ' button, and choosing it keeps the form open without saving settings.
    If Not EndingConfirm Then
      If MessageBox.Show("おまかせ君エディターを終了しますか？", "終了確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then
        e.Cancel = True
        Exit Sub
      End If
    End If

    Dim setting As New AppSetting
    setting.SaveAppSetting(Me)
  End Sub

End Class
