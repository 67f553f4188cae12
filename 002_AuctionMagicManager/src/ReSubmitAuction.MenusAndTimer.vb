' Manages a list of auctions queued for resubmission, through the list's context menu, the form's
' closing event and a reservation timer. The menu handlers delete, select all or move rows, and
' deleting a row also lowers ProgressBar1.Maximum so the bar stays sized to the list.
' Reserve_Click locks the editing controls and enables Timer1, and each tick compares the clock
' with DateTimePicker1. Once that time is reached, the tick calls Start_Click. On closing, the
' form's size, location, panel size and column widths are copied into FormsInfo.
Imports System
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Web
Imports System.Net.HttpWebRequest
Imports System.Net.HttpWebResponse
Imports System.Data.SqlClient
Imports System.Web.HttpUtility

Partial Public Class ReSubmitAuction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Always removes item 0 of the selection, because each removal shrinks SelectedItems; any
    ''' exception ends the loop silently and keeps the rows already removed.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try
            While ListView.SelectedItems.Count > 0
                ListView.SelectedItems.Item(0).Remove()
                ' Keeps the progress bar's maximum equal to the remaining row count, one decrement
                ' per removed row.
                ProgressBar1.Maximum -= 1
            End While
        Catch
        End Try

        Return
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim ListViewItem As ListViewItem

        For Each ListViewItem In ListView.Items
            ListViewItem.Selected = True
        Next

        Return
    End Sub

    Private Sub ReSubmitAuction_Closing(ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            FormsInfo.ResubmitSize = MyBase.Size 'フォームの大きさを記憶
            FormsInfo.ResubmitLocation = MyBase.Location 'フォームの場所を記憶
            FormsInfo.ResubmitPanel = Panel1.Size
            ' The array is replaced only when it is too short, so a longer stored array keeps its
            ' extra trailing widths.
            If FormsInfo.ResubmitColumnWidth.Length < ListView.Columns.Count Then
                FormsInfo.ResubmitColumnWidth = New Integer(ListView.Columns.Count - 1) {}
            End If
            Dim i As Integer
            For i = 0 To ListView.Columns.Count - 1
                FormsInfo.ResubmitColumnWidth(i) = ListView.Columns(i).Width
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try

        Return
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is turned off before Start_Click so a later tick cannot start the run a second
        ' time.
        If Now >= DateTimePicker1.Value Then
            Timer1.Enabled = False
            Start_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub Reserve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reserve.Click
        If ListView.Items.Count = 0 Then
            MessageBox.Show("出品するオークションがありません。")
            Return
        End If

        If FinalCheck.Checked Then
            If MessageBox.Show("最終確認を行うにチェックが入っています。" + Chr(13) + Chr(10) + "本当に予約しますか？", "確認", MessageBoxButtons.YesNo) = DialogResult.No Then
                Return
            End If
        End If

        ' Arming the timer and disabling the groups and the context menu keeps the list from being
        ' edited while the reservation waits; Cancel stays enabled.
        Timer1.Enabled = True
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox4.Enabled = False

        ListView.ContextMenu = Nothing

        Start.Enabled = False
        Cancel.Enabled = True
        goNextSubmit.Enabled = True

        BrowserWrapper.ImageOff()

        Me.Text = "一括再出品" + Type + " 【予約中】"

        Return
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        If ListView.SelectedItems.Count <> 1 Then
            MessageBox.Show("出品順を上にずらしたいオークションを1つだけ選択して下さい。")
            Return
        End If

        If ListView.SelectedItems.Item(0).Index = 0 Then
            Beep()
            Return
        End If

        ' The copy is taken before removal, and the target index is worked out from the old
        ' position; for example, a row at index 3 is removed and its copy is inserted at 2.
        Dim place As Integer = ListView.SelectedItems.Item(0).Index - 1
        Dim lvi As ListViewItem = ListRow.Copy(ListView.SelectedItems.Item(0))
        ListView.SelectedItems.Item(0).Remove()
        ListView.Items.Insert(place, lvi).Selected = True
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        If ListView.SelectedItems.Count <> 1 Then
            MessageBox.Show("出品順を下にずらしたいオークションを1つだけ選択して下さい。")
            Return
        End If

        If ListView.SelectedItems.Item(0).Index = ListView.Items.Count - 1 Then
            Beep()
            Return
        End If

        ' After the row at index 2 is removed, the row below it moves up to 2, so inserting the
        ' copy at 3 places it just after that row.
        Dim place As Integer = ListView.SelectedItems.Item(0).Index + 1
        Dim lvi As ListViewItem = ListRow.Copy(ListView.SelectedItems.Item(0))
        ListView.SelectedItems.Item(0).Remove()
        ListView.Items.Insert(place, lvi).Selected = True
    End Sub

End Class
