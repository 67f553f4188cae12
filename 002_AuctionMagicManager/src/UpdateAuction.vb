' Takes the checked rows of a parent list and drives an embedded browser through each auction's
' edit page in turn. The string BrowserFlag records which page is expected next. Each
' DocumentComplete does one of three things: fills the form and clicks through to the confirmation
' page, clicks the agree-and-update button, or records success. StartNextItem then advances
' CurrentItem and loads the next row, and column 9 of each row shows its status. Layout is
' restored from and saved back to the shared FormsInfo.
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization
Imports System.ComponentModel


Partial Public Class UpdateAuction
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Empty means idle and DocumentComplete does nothing; "UpdateAuction" expects the edit page,
    ''' "UpdateAuctionFinish" the confirmation page, "UpdateAuctionNext" the result page.
    ''' </summary>
    Dim BrowserFlag As String = ""
    ''' <summary>
    ''' Index into ListView.Items of the row being processed; status writes and the next navigation
    ''' both use it.
    ''' </summary>
    Dim CurrentItem As Integer = 0
    Dim ParentListView As ListView
    Dim BrowserWrapper As BrowserWrapper
    Dim FormsInfo As FormsInfo

    Public Sub New(ByRef lv As ListView, ByRef fi As FormsInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加してください。
        ParentListView = lv
        Me.FormsInfo = fi

        ' Saved layout is applied only when a positive size was stored. A panel height under 270
        ' is reset to 368, so the window size is then used only if its height exceeds 378.
        If Me.FormsInfo.UpdateSize.Height > 0 And Me.FormsInfo.UpdateSize.Width > 0 Then
            If Me.FormsInfo.UpdatePanel.Height < 270 Then Me.FormsInfo.UpdatePanel.Height = 368
            If Me.FormsInfo.UpdateSize.Height > Me.FormsInfo.UpdatePanel.Height + 10 Then
                Me.Size = Me.FormsInfo.UpdateSize
                Me.Panel1.Size = Me.FormsInfo.UpdatePanel
            End If
            ' The location is restored only when both coordinates are positive, so a window saved
            ' at an edge or off-screen keeps its default position.
            If Me.FormsInfo.UpdateLocation.X > 0 And Me.FormsInfo.UpdateLocation.Y > 0 Then
                Me.Location = Me.FormsInfo.UpdateLocation
            End If
            For i As Integer = 0 To Me.ListView.Columns.Count - 1
                ' Reads one stored width per column, so UpdateColumnWidth must have at least as
                ' many entries as the list has columns.
                Me.ListView.Columns(i).Width = Me.FormsInfo.UpdateColumnWidth(i)
            Next
        End If

        Dim Item As ListViewItem
        Dim SourceItem As ListViewItem
        For Each SourceItem In Me.ParentListView.CheckedItems
            Item = ListRow.Copy(SourceItem)
            ' Appends an empty trailing subitem; the run's status text is written to SubItems(9).
            Item.SubItems.Add("")
            Me.ListView.Items.Add(Item)
        Next
        ' StartNextItem adds one per row whatever the outcome, so the bar reaches this maximum
        ' exactly when the last row ends.
        Me.ProgressBar1.Maximum = Me.ListView.Items.Count
        Me.AxWebBrowser1.Navigate("about:blank")
    End Sub

    Private Sub Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start.Click
        '初期処理
        If ListView.Items.Count = 0 Then
            MessageBox.Show("編集するオークションがありません。")
            Me.Close()
            Exit Sub
        End If

        ' A run needs either comment text or at least one paid option; otherwise nothing would be
        ' changed.
        If textboxAddComment.Text = "" And CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False Then
            MessageBox.Show("オークションの編集が行われていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If (CheckBox1.Checked Or CheckBox2.Checked Or CheckBox3.Checked) Then
            ' The confirmation defaults to No, so pressing Enter does not start a run that incurs
            ' charges.
            If MessageBox.Show("有料オプションが選択されています。" + ControlChars.NewLine + "一括編集を開始しますか？", "編集の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Removing the menu keeps rows from being deleted mid-run, which would shift the indexes
        ' CurrentItem relies on.
        ListView.ContextMenu = Nothing
        Start.Enabled = False
        Cancel.Enabled = True
        goNextUpdate.Enabled = True
        BrowserWrapper.ImageOff()
        BrowserFlag = "UpdateAuction"
        CurrentItem = 0
        ListView.Items(CurrentItem).SubItems(9).Text = "処理中"
        ListView.Items(CurrentItem).Selected = True
        ' The host is built from subitem 6 and the auction ID from subitem 0.
        AxWebBrowser1.Navigate("http://pageinfo" + ListView.Items(CurrentItem).SubItems(6).Text + ".auctions.yahoo.co.jp/jp/show/updateauction?aID=" + ListView.Items(CurrentItem).SubItems(0).Text)
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Cancel.Enabled = False
        FinalCheck.Enabled = False
        goNextUpdate.Enabled = False
        ' Clearing the flag turns later page loads into no-ops. Start stays disabled, so this form
        ' cannot begin another run.
        BrowserFlag = ""
        AxWebBrowser1.Stop()
        ListView.Items(CurrentItem).SubItems(9).Text = "強制ストップ"
        MessageBox.Show("一括編集処理をキャンセルしました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        GC.Collect()
    End Sub

    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        ' Blank loads and loads whose URL contains the checked domain are ignored so they cannot
        ' advance the state.
        If e.uRL = "about:blank" Or e.uRL.ToString.IndexOf("facebook.com") <> -1 Then Exit Sub

        If BrowserFlag = "UpdateAuction" Then
            ' The flag advances before the form is touched, so the page loaded by the click below
            ' is handled as the confirmation page.
            BrowserFlag = "UpdateAuctionFinish"
            Try
                If checkboxAutoBr.Checked Then
                    ' With automatic line breaks on, each newline becomes a br tag, e.g. "a\r\nb"
                    ' becomes "a<br>b".
                    Me.AxWebBrowser1.Document.forms(0).Description_plain_work.value = textboxAddComment.Text.Replace(ControlChars.NewLine, "<br>")
                Else
                    Me.AxWebBrowser1.Document.forms(0).Description_plain_work.value = textboxAddComment.Text
                End If
                ' Each option has its own Try, so a page lacking one checkbox still gets the
                ' others and the comment.
                Try
                    If CheckBox1.Checked Then Me.AxWebBrowser1.Document.forms(0).boldSelected.checked = True
                Catch
                End Try
                Try
                    If CheckBox2.Checked Then Me.AxWebBrowser1.Document.forms(0).highlightlistingSelected.checked = True
                Catch
                End Try
                Try
                    If CheckBox3.Checked Then Me.AxWebBrowser1.Document.forms(0).wrappingSelected.checked = True
                Catch
                End Try
                ' Images come back on only when the user is going to look at the confirmation
                ' page.
                If FinalCheck.Checked Then BrowserWrapper.ImageOn()
                ' Only the last five form elements are searched for the button. A page without it,
                ' such as an error page, marks the row and moves on.
                For i As Integer = Me.AxWebBrowser1.Document.forms(0).elements.length - 5 To Me.AxWebBrowser1.Document.forms(0).elements.length - 1
                    Try
                        ' Leaving here keeps the flag set for the next load. On a form with fewer
                        ' than five elements, the negative indexes throw and are skipped by the
                        ' inner Try.
                        If Me.AxWebBrowser1.Document.forms(0).elements(i).value = "確認画面へ" Then
                            Me.AxWebBrowser1.Document.forms(0).elements(i).Click()
                            Exit Sub
                        End If
                    Catch
                    End Try
                Next
                ListView.Items(CurrentItem).SubItems(9).Text = "入力エラー"
                StartNextItem()
            Catch ex As Exception
                ListView.Items(CurrentItem).SubItems(9).Text = "入力エラー"
                StartNextItem()
            End Try
        ElseIf BrowserFlag = "UpdateAuctionFinish" Then
            ' With FinalCheck on, the run stops on the confirmation page until goNextUpdate is
            ' pressed, which records success and advances.
            If FinalCheck.Checked Then
                goNextUpdate.Focus()
                Exit Sub
            End If
            BrowserFlag = "UpdateAuctionNext"
            Try
                For i As Integer = Me.AxWebBrowser1.Document.forms(0).elements.length - 5 To Me.AxWebBrowser1.Document.forms(0).elements.length - 1
                    Try
                        If Me.AxWebBrowser1.Document.forms(0).elements(i).value.ToString.IndexOf("同意して更新する") <> -1 Then
                            Me.AxWebBrowser1.Document.forms(0).elements(i).Click()
                            Exit Sub
                        End If
                    Catch
                    End Try
                Next
                ListView.Items(CurrentItem).SubItems(9).Text = "送信エラー"
                StartNextItem()
            Catch ex As Exception
                ListView.Items(CurrentItem).SubItems(9).Text = "送信エラー"
                StartNextItem()
            End Try
        ElseIf BrowserFlag = "UpdateAuctionNext" Then
            ' Any page loaded after the agree click counts as success; its content is not
            ' inspected.
            ListView.Items(CurrentItem).SubItems(9).Text = "成功"
            StartNextItem()
        End If
    End Sub

    Private Sub AxWebBrowser1_StatusTextChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles AxWebBrowser1.StatusTextChange
        StatusBarPanel1.Text = e.text
    End Sub

    Private Sub UpdateAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wrapper is created here, so Start and the browser handlers depend on Load having run
        ' first.
        BrowserWrapper = New BrowserWrapper(Me.AxWebBrowser1)
        If File.Exists(Application.StartupPath + "\Data\omakaseDefault.xml") Then
            Dim fs As New FileStream(Application.StartupPath + "\Data\omakaseDefault.xml", FileMode.Open)
            Dim xs As New XmlSerializer(GetType(DefaultInfo))
            Try
                Dim DefaultInfo As DefaultInfo = CType(xs.Deserialize(fs), DefaultInfo)
                Me.FinalCheck.Checked = DefaultInfo.FinalCheck
            Finally
                ' The stream is closed even when deserialization throws; the exception still
                ' propagates out of Load.
                fs.Close()
            End Try
        End If
    End Sub

    Private Sub goNextUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles goNextUpdate.Click
        ListView.Items(CurrentItem).SubItems(9).Text = "成功"
        StartNextItem()
    End Sub

    Private Sub FinalCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinalCheck.CheckedChanged
        ' The manual advance button is shown only while confirmation pages are held for review.
        If FinalCheck.Checked Then
            goNextUpdate.Visible = True
        Else
            goNextUpdate.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Called once per row on every outcome. With three rows, the third call sets CurrentItem to 3,
    ''' which is not below 3, so the completion branch runs.
    ''' </summary>
    Private Sub StartNextItem()
        ProgressBar1.Value += 1
        CurrentItem += 1
        GC.Collect()
        If CurrentItem < ListView.Items.Count Then
            BrowserWrapper.ImageOff()
            BrowserFlag = "UpdateAuction"
            ListView.Items(CurrentItem).SubItems(9).Text = "処理中"
            ListView.Items(CurrentItem).Selected = True
            AxWebBrowser1.Navigate("http://pageinfo" + ListView.Items(CurrentItem).SubItems(6).Text + ".auctions.yahoo.co.jp/jp/show/updateauction?aID=" + ListView.Items(CurrentItem).SubItems(0).Text)
        Else
            BrowserFlag = ""
            Me.Cancel.Enabled = False
            Me.FinalCheck.Enabled = False
            Me.goNextUpdate.Enabled = False
            MessageBox.Show("一括編集処理が完了しました。", "報告", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListView.DoubleClick
        ' Previewing an auction is allowed only when idle; an enabled Cancel means a run is in
        ' progress.
        If ListView.SelectedItems.Count <> 1 Then Exit Sub
        If Cancel.Enabled Then Exit Sub
        Try
            If ListView.SelectedItems(0).SubItems(0).Text <> "" Then
                BrowserWrapper.ImageOn()
                AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" + ListView.SelectedItems(0).SubItems(0).Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try
            ' Each removal shrinks SelectedItems, so index 0 is always the next selected row. The
            ' progress maximum drops in step so it still equals the row count.
            Do Until ListView.SelectedItems.Count = 0
                ListView.SelectedItems(0).Remove()
                Me.ProgressBar1.Maximum -= 1
            Loop
        Catch
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim Item As ListViewItem
        For Each Item In ListView.Items
            Item.Selected = True
        Next
    End Sub


    Private Sub UpdateAuction_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' The layout is written back to the shared FormsInfo. Errors are only shown, so the
            ' form still closes.
            Me.FormsInfo.UpdateSize = Me.Size
            Me.FormsInfo.UpdateLocation = Me.Location
            Me.FormsInfo.UpdatePanel = Me.Panel1.Size
            For i As Integer = 0 To Me.ListView.Columns.Count - 1
                Me.FormsInfo.UpdateColumnWidth(i) = Me.ListView.Columns(i).Width
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
