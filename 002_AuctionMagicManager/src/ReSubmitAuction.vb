' Builds a resubmission window from the rows the user checked in another list view, restoring this
' window's saved layout from a FormsInfo object first. The constructor runs in a fixed order.
' InitializeComponent must create the controls before anything touches them. The saved size,
' location and column widths are applied next, and then copies of the checked rows are added. The
' progress bar maximum is set only after those rows exist, and the embedded browser is loaded
' last. The tracking fields below start at zero or empty on every new form.
Partial Public Class ReSubmitAuction
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Starts as an empty string for each new form.
    ''' </summary>
    Private BrowserFlag As String = ""
    ''' <summary>
    ''' Starts at 0 for each new form.
    ''' </summary>
    Private CurrentItem As Integer = 0
    ''' <summary>
    ''' The caller's list. The constructor only reads its CheckedItems and never changes that list.
    ''' </summary>
    Private ParentListView As System.Windows.Forms.ListView
    ''' <summary>
    ''' Starts at 0 for each new form.
    ''' </summary>
    Private RetryCounter As Integer = 0
    Private BrowserWrapper As BrowserWrapper
    Private FormsInfo As FormsInfo
    ''' <summary>
    ''' Holds the same submitType text that the constructor appends to the window title.
    ''' </summary>
    Private Type As String
    ''' <summary>
    ''' Holds hasEdition. When it is False, the constructor disables GroupBox4.
    ''' </summary>
    Private Edition As Boolean

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' fi must not be Nothing, because its saved layout is read straight away. When fi's saved size
    ''' is positive, its ResubmitColumnWidth array must also exist, since element 0 is read outside
    ''' the Try.
    ''' </summary>
    Public Sub New(ByRef lv As System.Windows.Forms.ListView, ByVal submitType As String, ByRef fi As FormsInfo, ByVal hasEdition As Boolean)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Appends the submit type to the title set by the designer.
        Me.Text() = Me.Text & submitType
        Me.Type = submitType


        ParentListView = lv
        FormsInfo = fi
        Me.Edition = hasEdition


        ' Restoring happens only when both saved dimensions are positive. A zero in either one
        ' skips everything in this block, including location and column widths.
        If FormsInfo.ResubmitSize.Height > 0 And FormsInfo.ResubmitSize.Width > 0 Then
            ' Raises any saved panel height below 250 to 10 * 31 + 53 + 5 = 368. The new value is
            ' written back into FormsInfo.
            If FormsInfo.ResubmitPanel.Height < 250 Then FormsInfo.ResubmitPanel.Height = 10 * 31 + 53 + 5 '**ExcelBase.MAX_ITEMS()から計算済み

            ' The saved window is applied only when it is more than 10 pixels taller than the
            ' panel. For example, with a panel of 368 the window height must be at least 379;
            ' otherwise the designer sizes stay.
            If FormsInfo.ResubmitSize.Height > FormsInfo.ResubmitPanel.Height + 10 Then
                Size = FormsInfo.ResubmitSize
                Panel1.Size = FormsInfo.ResubmitPanel
            End If

            ' Both coordinates must be positive, so a saved X or Y of 0 or less keeps the
            ' designer's default position.
            If FormsInfo.ResubmitLocation.X > 0 And FormsInfo.ResubmitLocation.Y > 0 Then
                Location = FormsInfo.ResubmitLocation
            End If
            ' A first width of 0 means no widths are restored. After the ReDim below resets the
            ' array, this check skips restoring on later opens.
            If FormsInfo.ResubmitColumnWidth(0) > 0 Then
                Try
                    ' If the saved array has fewer entries than there are columns, indexing past
                    ' its end throws. Widths already applied before the exception stay in place.
                    For I As Integer = 0 To ListView.Columns.Count - 1
                        ListView.Columns(I).Width = FormsInfo.ResubmitColumnWidth(I)
                    Next
                Catch ex As Exception
                    ' Resizes the array to one entry per column. The new entries are all 0, so the
                    ' earlier saved widths are discarded.
                    ReDim FormsInfo.ResubmitColumnWidth(ListView.Columns.Count - 1)
                End Try

            End If
        End If


        For Each item2 As ListViewItem In ParentListView.CheckedItems
            ' Each item is copied because an item already in the parent list cannot be added to
            ' this list. The copies leave the parent's items untouched.
            Dim item1 As ListViewItem = ListRow.Copy(item2)
            ' Four "変更なし" (no change) cells and one empty cell are appended after the copied
            ' sub-items, so every row has a starting value in the extra columns of this list.
            item1.SubItems.Add("変更なし")
            item1.SubItems.Add("変更なし")
            item1.SubItems.Add("変更なし")
            item1.SubItems.Add("変更なし")
            item1.SubItems.Add("")
            ListView.Items.Add(item1)
        Next


        'エディション確認(Edition)
        If hasEdition = False Then
            ' Disables the whole group, so none of its child controls can be changed.
            GroupBox4.Enabled = False
        End If
        'プログレスバー設定
        ProgressBar1.Maximum() = ListView.Items.Count

        ' Loads an empty page so the embedded browser starts with no content.
        AxWebBrowser1.Navigate("about:blank")
    End Sub

    ''' <summary>
    ''' The container's components are released only when disposing is True. The base call runs in
    ''' every case.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing if the designer code created no components, so the check
            ' avoids calling Dispose on Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナは、この宣言の変更を要求します。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    ''' <summary>
    ''' Inside this class, ListView names this control rather than the type. ParentListView is the
    ''' caller's list.
    ''' </summary>
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' An ActiveX browser control. The constructor sends it to about:blank.
    ''' </summary>
    Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Start As System.Windows.Forms.Button
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents FinalCheck As System.Windows.Forms.CheckBox
    Friend WithEvents radioRetPolicy3 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents radioStatus3 As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents radioStatus2 As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents radioStatus1 As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chkBidCreditLimit As System.Windows.Forms.CheckBox
    Friend WithEvents chkBadRatingRatio As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents EndDate As System.Windows.Forms.Label
    Friend WithEvents EditMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents chkCloseEarly As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents chkAutoExtension As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The AucRepeat, AucClosingTime and AucTerm combo boxes are designer controls. No code in this
    ''' class reads them.
    ''' </summary>
    Friend WithEvents AucRepeat As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Duration As System.Windows.Forms.Label
    Friend WithEvents AucClosingTime As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents AucTerm As System.Windows.Forms.ComboBox
    Friend WithEvents chkminBidRating As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents radioRetPolicy2 As System.Windows.Forms.RadioButton
    Friend WithEvents radioRetPolicy1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents goNextSubmit As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents textboxStartPrice As System.Windows.Forms.TextBox
    Friend WithEvents textboxHopePrice As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkHacoboon As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents textboxQuantity As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents comboOffer As System.Windows.Forms.ComboBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Interval As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared by the designer. The constructor leaves its value unchanged.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Reserve As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms timer. It raises Tick on the UI thread only while it is enabled.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label15 As System.Windows.Forms.Label


#End Region

End Class
