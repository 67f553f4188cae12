' Runs a batch that sets a feature price on each auction checked in the parent list, by driving an
' embedded browser through the auction site's feature-configuration form. The constructor copies
' the checked rows, Button1 writes a price into column 9, and Start drops rows without a price
' before opening the first row's page. Each DocumentComplete event moves a small state machine
' kept in BrowserFlag, and StartNextItem advances CurrentItem to the next row or ends the run.
' Cancel clears the flag so later page loads do nothing, and window layout is read from and
' written back to FormsInfo.
Imports System.Xml.Serialization
Imports System.IO

Public Class FeatureAuction

    Public Sub New(ByRef lv As ListView, ByRef fi As FormsInfo)
        MyBase.New()

        InitializeComponent()

        ParentListView = lv
        FormsInfo = fi

        ' Saved layout is applied only when a size was stored. A panel height under 150 is reset
        ' to 208, and the window size is applied only if its height exceeds the panel height plus
        ' 10 (with a 208 panel, more than 218).
        If FormsInfo.FeatureSize.Height > 0 And FormsInfo.FeatureSize.Width > 0 Then
            If FormsInfo.FeaturePanel.Height < 150 Then FormsInfo.FeaturePanel.Height = 208
            If FormsInfo.FeatureSize.Height > (FormsInfo.FeaturePanel.Height + 10) Then
                Me.Size = FormsInfo.FeatureSize
                Panel1.Size = FormsInfo.FeaturePanel
            End If
            If FormsInfo.FeatureLocation.X > 0 And FormsInfo.FeatureLocation.Y > 0 Then
                Me.Location = FormsInfo.FeatureLocation
            End If
            For i As Integer = 0 To ListView.Columns.Count - 1
                ListView.Columns(i).Width = FormsInfo.FeatureColumnWidth(i)
            Next
        End If

        Dim lvi1, lvi2 As ListViewItem
        For Each lvi1 In ParentListView.CheckedItems
            ' The two empty sub-items appended next are later read as the price (index 9) and
            ' status (index 10) columns.
            lvi2 = ListRow.Copy(lvi1)
            lvi2.SubItems.Add("")
            lvi2.SubItems.Add("")
            ListView.Items.Add(lvi2)
        Next

        AxWebBrowser1.Navigate("about:blank")
    End Sub

    ''' <summary>
    ''' State of the page sequence: empty means idle, and the other three values tell
    ''' DocumentComplete which page of the form is expected next.
    ''' </summary>
    Dim BrowserFlag As String = ""
    ''' <summary>
    ''' Index into ListView.Items of the row being processed. Both the state machine and
    ''' StartNextItem depend on the row order not changing during a run.
    ''' </summary>
    Dim CurrentItem As Integer = 0
    Dim ParentListView As ListView
    Dim BrowserWrapper As BrowserWrapper
    Dim FormsInfo As FormsInfo

    Private Sub Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start.Click
        If ListView.Items.Count = 0 Then
            MessageBox.Show("注目させるオークションがありません。")
            Me.Close()
            Exit Sub
        End If

        Dim lvi As ListViewItem
        Dim CatchFlag As Boolean = False
        For Each lvi In ListView.Items
            If lvi.SubItems(9).Text <> "" Then
                CatchFlag = True
                Exit For
            End If
        Next
        If CatchFlag = False Then
            MessageBox.Show("金額が設定されているオークションがありません。")
            Exit Sub
        End If

        ' Once this loop has run, every remaining row has a price, so ProgressBar1.Maximum equals
        ' the number of rows the run will visit.
        For Each lvi In ListView.Items
            If lvi.SubItems(9).Text = "" Then
                lvi.Remove()
            End If
        Next

        ProgressBar1.Maximum = ListView.Items.Count
        ' The context menu is removed so rows cannot be deleted or reselected while CurrentItem
        ' indexes into the list.
        ListView.ContextMenu = Nothing
        Start.Enabled = False
        Cancel.Enabled = True
        goNextFeature.Enabled = True

        BrowserWrapper.ImageOff()
        BrowserFlag = "FeatureAuction"
        CurrentItem = 0
        ListView.Items(CurrentItem).SubItems(10).Text = "処理中"
        ListView.Items(CurrentItem).Selected = True
        ' The host name is built from column 6 and the auction ID from column 0, so both must be
        ' filled for the page to load.
        AxWebBrowser1.Navigate("http://edit" & ListView.Items(CurrentItem).SubItems(6).Text & ".auctions.yahoo.co.jp/jp/config/featured?aID=" & ListView.Items(CurrentItem).SubItems(0).Text)
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Cancel.Enabled = False
        FinalCheck.Enabled = False
        goNextFeature.Enabled = False
        BrowserFlag = ""
        AxWebBrowser1.Stop()
        ' Start stays disabled after a cancel, so the same form cannot start a second run.
        ListView.Items(CurrentItem).SubItems(10).Text = "強制ストップ"
        MessageBox.Show("一括注目処理をキャンセルしました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        System.GC.Collect()
    End Sub


    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        ' Blank pages and loads from an outside site are ignored, which keeps them from advancing
        ' the state machine.
        If e.uRL = "about:blank" Or e.uRL.ToString.IndexOf("facebook.com") <> -1 Then
            Exit Sub
        End If

        If BrowserFlag = "FeatureAuction" Then
            ' The flag moves on before the form is submitted, so the page loaded by the submit is
            ' handled by the next branch.
            BrowserFlag = "FeatureAuctionFinish"
            Try
                ' Reverses the formatting from Button1_Click: "1,500 円" becomes "1500".
                Dim tmpPrice As String = ListView.Items(CurrentItem).SubItems(9).Text.Replace(",", "").Replace(" 円", "")
                AxWebBrowser1.Document.forms(0).tos.checked = True
                AxWebBrowser1.Document.forms(0).dpd.value = tmpPrice
                AxWebBrowser1.Document.getElementsByName("submit")(0).click()
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
                ListView.Items(CurrentItem).SubItems(10).Text = "入力エラー"
                StartNextItem()
            End Try

        ElseIf BrowserFlag = "FeatureAuctionFinish" Then
            ' The confirmation page reports a price that is too low with this text, and the row is
            ' then marked as a price error and skipped.
            If AxWebBrowser1.Document.body.innerText.indexOf("現在の設定金額よりも10円以上高くしたうえで") <> -1 Then
                ListView.Items(CurrentItem).SubItems(10).Text = "金額エラー"
                StartNextItem()
                Exit Sub
            End If
            ' With FinalCheck set, the flag stays at its current state and the run waits until
            ' goNextFeature is clicked.
            If FinalCheck.Checked = True Then
                goNextFeature.Focus()
            Else
                BrowserFlag = "FeatureAuctionNext"
                Try
                    AxWebBrowser1.Document.getElementsByName("submit")(0).click()
                Catch
                    ListView.Items(CurrentItem).SubItems(10).Text = "送信エラー"
                    StartNextItem()
                End Try
            End If

        ElseIf BrowserFlag = "FeatureAuctionNext" Then
            ' The page loaded by the final submit marks the row as succeeded, whatever that page
            ' contains.
            ListView.Items(CurrentItem).SubItems(10).Text = "成功"
            StartNextItem()
        End If
    End Sub

    Private Sub AxWebBrowser1_StatusTextChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles AxWebBrowser1.StatusTextChange
        StatusBarPanel1.Text = e.text
    End Sub

    Private Sub FeatureAuction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BrowserWrapper = New BrowserWrapper(AxWebBrowser1)
        BrowserWrapper.FrameOff()
        ' Only the FinalCheck setting is taken from the defaults file, and the stream is closed
        ' even when deserializing fails.
        If File.Exists(Application.StartupPath & "\Data\omakaseDefault.xml") = True Then
            Dim fo As New FileStream(Application.StartupPath & "\Data\omakaseDefault.xml", FileMode.Open)
            Dim s As New XmlSerializer(GetType(DefaultInfo))
            Try
                Dim DefaultInfo As DefaultInfo = CType(s.Deserialize(fo), DefaultInfo)
                FinalCheck.Checked = DefaultInfo.FinalCheck
            Finally
                fo.Close()
            End Try
        End If
    End Sub

    Private Sub goNextFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles goNextFeature.Click
        ' Marks the row as succeeded without checking the page, then moves to the next row.
        ListView.Items(CurrentItem).SubItems(10).Text = "成功"
        StartNextItem()
    End Sub

    Private Sub FinalCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinalCheck.CheckedChanged
        If FinalCheck.Checked Then
            goNextFeature.Visible = True
        Else
            goNextFeature.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Called after every outcome, whether success or error, so the progress bar counts handled
    ''' rows and not successful ones.
    ''' </summary>
    Private Sub StartNextItem()
        ProgressBar1.Value += 1
        CurrentItem += 1
        System.GC.Collect()
        ' When CurrentItem reaches the row count, the run ends and the flag is cleared so later
        ' page loads are ignored.
        If CurrentItem < ListView.Items.Count Then
            BrowserWrapper.ImageOff()
            BrowserFlag = "FeatureAuction"
            ListView.Items(CurrentItem).SubItems(10).Text = "処理中"
            ListView.Items(CurrentItem).Selected = True
            AxWebBrowser1.Navigate("http://edit" & ListView.Items(CurrentItem).SubItems(6).Text & ".auctions.yahoo.co.jp/jp/config/featured?aID=" & ListView.Items(CurrentItem).SubItems(0).Text)
        Else
            BrowserFlag = ""
            Cancel.Enabled = False
            FinalCheck.Enabled = False
            goNextFeature.Enabled = False
            MessageBox.Show("一括注目処理が完了しました。", "報告", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        ' An enabled Cancel button means a run is active, so double-click preview only works while
        ' idle.
        If ListView.SelectedItems.Count <> 1 Or Cancel.Enabled = True Then
            Exit Sub
        End If

        Try
            If ListView.SelectedItems(0).SubItems(0).Text <> "" Then
                BrowserWrapper.ImageOn()
                AxWebBrowser1.Navigate("http://page.auctions.yahoo.co.jp/jp/auction/" & ListView.SelectedItems(0).SubItems(0).Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try
            ' Removes index 0 again and again because each removal shrinks SelectedItems.
            Do While ListView.SelectedItems.Count > 0
                ListView.SelectedItems(0).Remove()
            Loop
        Catch
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim lvi As ListViewItem
        For Each lvi In ListView.Items
            lvi.Selected = True
        Next
    End Sub

    Private Sub FeatureAuction_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            FormsInfo.FeatureSize = Me.Size
            FormsInfo.FeatureLocation = Me.Location
            FormsInfo.FeaturePanel = Panel1.Size
            For i As Integer = 0 To ListView.Columns.Count - 1
                FormsInfo.FeatureColumnWidth(i) = ListView.Columns(i).Width
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Prices are validated here: Int("150") gives "150 円", 1500 gives "1,500 円", and a value
        ' below 20, above 9999 or not numeric gives "", which clears the price on the selected
        ' rows.
        If ListView.SelectedItems.Count < 1 Then
            MessageBox.Show("注目させるオークションを選択して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim tmpPrice As Integer
        Dim tmpPrice2 As String
        Try
            tmpPrice = Int(Price.Text)
            If tmpPrice < 20 Or tmpPrice > 9999 Then
                tmpPrice2 = ""
            Else
                tmpPrice2 = Format(tmpPrice, "#,##0") & " 円"
            End If
        Catch ex As Exception
            tmpPrice2 = ""
        End Try

        Dim lvi As ListViewItem
        For Each lvi In ListView.SelectedItems
            lvi.SubItems(9).Text = tmpPrice2
        Next
    End Sub

End Class
