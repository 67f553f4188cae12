' Builds a batch window over the items checked in the main form's list. The constructor first
' restores the window size, position and column widths saved in the shared FormsInfo. It then
' loads each checked item's data file into this form's ListView and counts the files that fail to
' load. If any file fails, or none loads, it shows an error and closes once loaded. Otherwise it
' sizes the progress bar to the loaded items and opens a blank page in the embedded browser.
Imports System.Threading
Imports System.IO
Imports System.Web

Partial Public Class SubmitAuction
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New(ByRef form As MainForm)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理をInitializeComponent() 呼び出しの後で追加してください。
        Me.form = form
        ' These references are taken from the main form before the layout restore below, which
        ' reads FormsInfo.
        ParentListView = Me.form.ListView1
        FormsInfo = Me.form.FormsInfo
        Edition = Me.form.Edition

        ' A saved size of zero in either dimension means nothing was stored, so the defaults are
        ' kept.
        If FormsInfo.SubmitSize.Height > 0 And FormsInfo.SubmitSize.Width > 0 Then
            ' A stored panel height under 150 is replaced with 208 before the comparison below.
            If FormsInfo.SubmitPanel.Height < 150 Then FormsInfo.SubmitPanel.Height = 208
            ' The saved layout is applied only if the window is more than 10 pixels taller than
            ' the panel. For example, a saved height of 300 with a panel of 100 gives a panel of
            ' 208, and 300 > 218, so both sizes are used.
            If FormsInfo.SubmitSize.Height > FormsInfo.SubmitPanel.Height + 10 Then
                Size = FormsInfo.SubmitSize
                Panel1.Size = FormsInfo.SubmitPanel
            End If

            If FormsInfo.SubmitLocation.X > 0 And FormsInfo.SubmitLocation.Y > 0 Then Location = FormsInfo.SubmitLocation

            ' A positive first width stands for a saved set of widths, one per column.
            ' SubmitColumnWidth must have at least as many entries as there are columns.
            If FormsInfo.SubmitColumnWidth(0) > 0 Then
                For count As Integer = 0 To ListView.Columns.Count - 1
                    ListView.Columns(count).Width = FormsInfo.SubmitColumnWidth(count)
                Next
            End If
        End If


        Dim NumError As Integer = 0
        For Each Item As ListViewItem In ParentListView.CheckedItems
            Try

                ' Builds the path as Directory & "./Data/", then the second subitem as a folder,
                ' then the first subitem with ".amx".
                Dim SelItem As SellingData = Me.form.LoadSellingData(Me.form.Directory & "./Data/" & Item.SubItems(1).Text & "/" & Item.SubItems(0).Text & ".amx")
                Dim _Item As ListViewItem
                ' A BidOrBuyPrice of zero puts the fixed "指定なし" text in the third column. Any
                ' other value is formatted like the start price, so 1500 shows as "1,500 円". The
                ' eighth column is left empty.
                If SelItem.BidOrBuyPrice = 0 Then
                    _Item = New ListViewItem( _
                        New String() {SelItem.Title, _
                                      SelItem.StartPrice.ToString("#,##0 円"), _
                                      "指定なし", _
                                      SelItem.Quantity.ToString, _
                                      getTerm(SelItem.Duration, SelItem.ClosingTime), _
                                      SelItem.numResubmit.ToString & " 回", _
                                      SelItem.CategoryCode, "", SelItem.CategoryUrl})
                Else
                    _Item = New ListViewItem( _
                        New String() {SelItem.Title, _
                                      SelItem.StartPrice.ToString("#,##0 円"), _
                                      SelItem.BidOrBuyPrice.ToString("#,##0 円"), _
                                      SelItem.Quantity.ToString, _
                                      getTerm(SelItem.Duration, SelItem.ClosingTime), _
                                      SelItem.numResubmit.ToString & " 回", _
                                      SelItem.CategoryCode, "", SelItem.CategoryUrl})
                End If
                ' Keeps the loaded SellingData on the row, so the row and its data stay together.
                _Item.Tag = SelItem
                ListView.Items.Add(_Item)


            Catch ex As Exception
                ' Any exception while loading or building a row skips only that item. The loaded
                ' rows plus NumError always equal the number of checked items.
                NumError += 1
            End Try
        Next
        ' The form has no window yet while it is built, so it closes as soon as it is loaded.
        If ListView.Items.Count = 0 Then
            MessageBox.Show("データファイルの読み込み時にエラーが発生したため、全ての商品を取り込めませんでした。" & vbCrLf & _
                            "一括出品フォームを終了します。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            AddHandler Me.Load, AddressOf Me.Close
        Else
            ' Even a partial failure closes the form after this message, so a run never starts
            ' with some checked items missing.
            If NumError > 0 Then
                MessageBox.Show("データファイルの読み込み時にエラーが発生したため、" & NumError.ToString & "件の商品が取り込めませんでした。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                AddHandler Me.Load, AddressOf Me.Close
            End If
        End If

        ' When Edition is False, the controls in GroupBox2 are disabled.
        If Edition = False Then GroupBox2.Enabled = False
        ' The progress bar's range is the number of rows that actually loaded, not the number of
        ' checked items.
        ProgressBar1.Maximum = ListView.Items.Count

        AxWebBrowser1.Navigate("about:blank")
    End Sub

    'Form は、コンポーネント一覧をクリーンアップするために Dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, not during finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Start As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents FinalCheck As System.Windows.Forms.CheckBox
    Friend WithEvents goNextSubmit As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents EditMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Interval As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Reserve As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AucTerm As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AucRepeat As System.Windows.Forms.ComboBox

#End Region

    Private form As MainForm
    Private BrowserFlag As String = ""
    Private CurrentItem As Integer = 0
    Private ParentListView As ListView
    Private RetryCounter As Integer = 0
    Private BrowserWrapper As BrowserWrapper
    Private CurrentSellingData As SellingData
    Private FormsInfo As FormsInfo
    Private Edition As Boolean

End Class
