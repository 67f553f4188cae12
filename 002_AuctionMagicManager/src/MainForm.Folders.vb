' Sets up the main window: a license file check at load decides between the free and licensed
' edition, then saved window layout, the data folder tree and the settings file are loaded. The
' tree's node positions drive what TreeView1_AfterSelect shows: child nodes of the first root list
' .amx files through LoadFiles, and the other three roots switch to their own list views.
' SaveStatus and LoadFiles share CheckList, keyed by "folder\name", so check marks survive reloads
' of ListView1. Window sizes, column widths and panel sizes go through FormsInfo to an XML file in
' both directions.
Imports System.Xml.Serialization
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'ユーザーの出品一覧

    '自分自身

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'ブラウザ
        BrowserWrapper = New BrowserWrapper(AxWebBrowser1)
        ' Images are on and frames off before the license check, so the browser is ready even
        ' though navigation only happens at the end of this method.
        BrowserWrapper.ImageOn()
        BrowserWrapper.FrameOff()

        'レジストチェック 
        Dim ProductKey As String
        Dim ProductType As String
        Dim RegInfo As String
        If File.Exists(Application.StartupPath & "\Regist.dat") Then
            Try
                'レジスト情報読込
                Dim fs As New FileStream(Application.StartupPath & "\Regist.dat", FileMode.Open)
                Dim sr As New StreamReader(fs)
                RegInfo = sr.ReadToEnd
                sr.Close()
                fs.Close()

                'フリー版かチェック
                If RegInfo = "フリー" Then
                    Me.Text = Me.Text & " FreeEdition"
                    GoTo SkipCheck
                End If

                '複合化
                Dim RegInfoDec As String = DecryptString(RegInfo, "LICENSE_KEY_PLACEHOLDER")
                ' Only the later pieces are stripped of line feeds before use; the first piece is
                ' used as it stands.
                Dim RegWords() As String = RegInfoDec.Split(vbCrLf)

                '公開鍵作成のためのconputer名を取得
                Dim ComputerName As String
                Try
                    ' The machine's host name is the key for the product key piece, so a license
                    ' file copied to another machine fails to decrypt it here.
                    ComputerName = System.Net.Dns.GetHostName
                Catch ex As Exception
                    ComputerName = "HOST_KEY_PLACEHOLDER"
                End Try
                'レジスト情報を部分複合化
                Try
                    ProductKey = DecryptString(RegWords(3).Replace(vbLf, ""), ComputerName)
                Catch ex As Exception
                    ' A DES-related failure is taken to mean the host-name key did not match, so
                    ' decryption is retried once with the fixed fallback key; any other failure
                    ' deletes the file and ends the program.
                    If ex.Message.IndexOf("DES") <> -1 Then
                        ProductKey = DecryptString(RegWords(3).Replace(vbLf, ""), "HOST_KEY_PLACEHOLDER")
                    Else
                        MessageBox.Show("認証ファイルが壊れています。" & vbCrLf & _
                        "ソフトウェアを強制終了します。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        File.Delete(Application.StartupPath & "\Regist.dat")
                        End
                    End If
                End Try

                '改ざんチェック・フリー版との区別
                If DecryptString(RegWords(0), RegWords(1).Replace(vbLf, "")).IndexOf("おまかせ君") = -1 _
                    Or DecryptString(RegWords(2).Replace(vbLf, ""), RegWords(1).Replace(vbLf, "")) <> ProductKey Then
                    ' Reached when piece 0, decrypted with piece 1 as key, lacks the expected
                    ' product marker, or when piece 2, decrypted with the same key, differs from
                    ' the product key recovered above.
                    MessageBox.Show("認証ファイルが壊れています。" & vbCrLf & _
                    "ソフトウェアを強制終了します。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    File.Delete(Application.StartupPath & "\Regist.dat")
                    End
                End If
                ' Only a file that passes every check gets here; the free path jumps past this
                ' line, so Edition keeps whatever value it had before.
                Edition = True
            Catch ex As Exception
                ' Any other exception inside the block, for example a license file with fewer than
                ' four pieces, lands here and ends the program after offering to delete the file.
                MessageBox.Show("認証ファイルの読み込みに失敗しました。" & vbCrLf & _
                "ソフトウェアを強制終了します。" & vbCrLf & vbCrLf & ex.ToString, _
                "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If MessageBox.Show("レジストファイルを削除しますか？" & vbCrLf & _
                "何度もこのメッセージが表示される場合は削除してみてください。", _
                "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    File.Delete(Application.StartupPath & "\Regist.dat")
                End If
                End
            End Try
        ElseIf MessageBox.Show("おまかせ君をフリー版として使用しますか？" & vbCrLf & _
        "フリー版では出品したオークションにPR文が付加されます。", _
        "ライセンスの確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            'フリー版でレジストファイル作成
            Dim fs As New FileStream(Application.StartupPath & "\Regist.dat", FileMode.Create)
            ' The marker written here is the exact text that the free-edition test above compares
            ' against on the next start.
            Dim sw As New StreamWriter(fs)
            sw.Write("フリー")
            sw.Close()
            fs.Close()
            Me.Text = Me.Text & " FreeEdition"
        ElseIf File.Exists(Application.StartupPath & "\Regist.exe") Then
            'ユーザー情報登録画面を起動
            System.Diagnostics.Process.Start(Application.StartupPath & "/Regist.exe")
            End
        Else
            MessageBox.Show("ユーザー認証用のアプリケーションが見つかりません。" & vbCrLf & _
            "ソフトウェアを強制終了します。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

' Both accepted paths continue here: the free file jumps straight in, and the licensed path
' arrives after its checks pass.
SkipCheck:
        'フォームの大きさ読み込み
        LoadFormsInfo()

        'フォルダリロード
        ReloadFolders()

        '初期設定読込
        LoadSettingXML(Directory & "\Data\setting.xml")
        ' Runs only after settings are loaded; the current version is passed in the query string
        ' of the portal page.
        AxWebBrowser1.Navigate("http://www.aucm-portal.example/prog/aucm/portal/?version=" & Version)
    End Sub

    ''' <summary>
    ''' Restores the main window from FormsSetting.xml; without the file, the form keeps its
    ''' designer layout and FormsInfo is left unchanged.
    ''' </summary>
    Private Sub LoadFormsInfo()
        '存在チェック
        If Not File.Exists(Application.StartupPath & "\Data\FormsSetting.xml") Then Exit Sub

        'ファイルストリームを生成
        Dim xs As New XmlSerializer(GetType(FormsInfo))
        Dim fs As New FileStream(Application.StartupPath & "\Data\FormsSetting.xml", FileMode.Open)
        Try
            '逆シリアル化してオブジェクトに読み戻す
            Me.FormsInfo = CType(xs.Deserialize(fs), FormsInfo)

            '最小化で終了していた場合以外状態を復元
            If Me.FormsInfo.WindowState <> FormWindowState.Minimized Then
                ' Size, location and state are restored only when the window was not minimized
                ' when saved, so the program never starts minimized.
                Me.Size = Me.FormsInfo.MainSize
                Me.Location = Me.FormsInfo.MainLocation
                Me.WindowState = Me.FormsInfo.WindowState
            End If

            Dim i As Integer
            For i = 0 To Me.ListView1.Columns.Count - 1
                ' Each saved width array must hold at least as many entries as the list has
                ' columns; a shorter array throws and falls into the Catch below.
                Me.ListView1.Columns(i).Width = Me.FormsInfo.MainColumnWidth1(i)
            Next
            For i = 0 To Me.ListView2.Columns.Count - 1
                Me.ListView2.Columns(i).Width = Me.FormsInfo.MainColumnWidth2(i)
            Next
            For i = 0 To Me.ListView3.Columns.Count - 1
                Me.ListView3.Columns(i).Width = Me.FormsInfo.MainColumnWidth3(i)
            Next
            For i = 0 To Me.ListView4.Columns.Count - 1
                Me.ListView4.Columns(i).Width = Me.FormsInfo.MainColumnWidth4(i)
            Next

            Me.Panel1.Size = Me.FormsInfo.MainPanel1
            Me.Panel2.Size = Me.FormsInfo.MainPanel2
        Catch
            ' The stream is closed before the file can be deleted; if the user declines deletion,
            ' the program ends so the broken file is read again on restart.
            fs.Close()
            If MessageBox.Show("フォーム状態の読み込み時にエラーが発生しました。" & vbCrLf & _
            "設定ファイルを削除しますか？", _
            "エラー", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                '保存ファイルが壊れているときはフォームの状態を復元せず、ファイルを削除
                File.Delete(Application.StartupPath & "\Data\FormsSetting.xml")
                'FormsInfoを初期化
                Me.FormsInfo = New FormsInfo
            Else
                MessageBox.Show("ソフトウェアを再起動して下さい。" & vbCrLf & _
                "再び同じエラーが発生する場合は、設定ファイルが壊れている可能性があります。")
                End
            End If
        End Try
        ' Also runs after a successful deletion in the Catch; a second Close on the stream has no
        ' further effect.
        fs.Close()
        xs = Nothing
    End Sub

    ''' <summary>
    ''' Writes the current window layout back to FormsSetting.xml, replacing any earlier content
    ''' because of FileMode.Create.
    ''' </summary>
    Private Sub SaveFormsInfo()
        Dim xs As New XmlSerializer(GetType(FormsInfo))
        Try
            'ファイルストリームを生成
            Dim fs As New FileStream(Application.StartupPath & "\Data\FormsSetting.xml", FileMode.Create)

            'シリアル化し、XMLファイルに保存する
            With Me.FormsInfo
                .MainSize = Me.Size
                .MainLocation = Me.Location
                .WindowState = Me.WindowState
                Dim i As Integer
                For i = 0 To Me.ListView1.Columns.Count - 1
                    ' Widths are written into the existing arrays in FormsInfo, so those arrays
                    ' must already exist and be long enough, whether loaded from XML or created by
                    ' New FormsInfo.
                    .MainColumnWidth1(i) = Me.ListView1.Columns(i).Width
                Next
                For i = 0 To Me.ListView2.Columns.Count - 1
                    .MainColumnWidth2(i) = Me.ListView2.Columns(i).Width
                Next
                For i = 0 To Me.ListView3.Columns.Count - 1
                    .MainColumnWidth3(i) = Me.ListView3.Columns(i).Width
                Next
                For i = 0 To Me.ListView4.Columns.Count - 1
                    .MainColumnWidth4(i) = Me.ListView4.Columns(i).Width
                Next

                .MainPanel1 = Me.Panel1.Size
                .MainPanel2 = Me.Panel2.Size
            End With
            xs.Serialize(fs, Me.FormsInfo)
            fs.Close()
        Catch ex As Exception
            ' Any failure, including a missing Data folder, only shows this message; the layout is
            ' then not saved.
            MessageBox.Show("終了処理中にエラーが発生しました。" & vbCrLf & _
            "フォーム状態を保存せずに終了します。" & ex.ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        xs = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the tree in a fixed order: root 0 holds "all auctions" plus one child per data
    ''' subfolder, and roots 1 to 3 are the ended, ended without winner and selling lists.
    ''' </summary>
    Private Sub ReloadFolders()
        Try
            ' Fails silently when the tree is still empty, as on the first call from
            ' MainForm_Load.
            Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0)
        Catch ex As Exception
        End Try
        'ツリーのリロード
        If Me.TreeView1.InvokeRequired Then
            ' Calls from another thread are passed to the UI thread, which repeats this method and
            ' goes to the Else branch.
            Me.TreeView1.Invoke(New NoParamDelegate(AddressOf ReloadFolders))
        Else
            Me.TreeView1.Nodes.Clear()
            Me.TreeView1.Nodes.Add("一括出品データ")
            ' Selecting root 0 fires AfterSelect, which does nothing for root 0 beyond turning
            ' images on.
            Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0)
            If IO.Directory.Exists(Me.Directory & "\Data") Then
                Me.TreeView1.Nodes(0).Nodes.Add("全てのオークション")
                Dim s As String
                Dim SubDir() As String = IO.Directory.GetDirectories(Me.Directory & "\Data")
                ' Sorting full paths that share the same prefix puts the folder nodes in name
                ' order.
                Array.Sort(SubDir)
                For Each s In SubDir
                    ' Only the last path segment is kept. Example: with folders A and B, the
                    ' children are all (0), A (1) and B (2).
                    Me.TreeView1.Nodes(0).Nodes.Add(s.Substring(s.LastIndexOfAny("\/".ToCharArray) + 1))
                Next
            Else
                MessageBox.Show("データディレクトリが見つかりません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.TreeView1.Nodes(0).Expand()

            Me.TreeView1.Nodes.Add("終了オークション")
            Me.TreeView1.Nodes.Add("終了オークション（落札者なし）")
            Me.TreeView1.Nodes.Add("出品中オークション")
        End If
    End Sub

    '指定されたフォルダのファイル一覧をリロード
    Private Sub LoadFiles(ByVal index As Integer)
        '選択状態をハッシュオブジェクトに保存
        SaveStatus()
        '一覧のクリア
        Me.ListView1.Items.Clear()

        '一覧のリロード
        If index = 0 Then
            ' Index 0 is the "all auctions" node, so every subfolder is scanned; folders are taken
            ' in the order GetDirectories returns them.
            If IO.Directory.Exists(Me.Directory & "\Data") Then
                Dim di As DirectoryInfo = New DirectoryInfo(Me.Directory & "\Data")
                Dim Folder As DirectoryInfo
                For Each Folder In di.GetDirectories
                    If IO.Directory.Exists(Me.Directory & "\Data\" & Folder.Name) Then
                        Dim Files As DirectoryInfo = New DirectoryInfo(Me.Directory & "\Data\" & Folder.Name)
                        Dim File As FileInfo
                        For Each File In Files.GetFiles
                            If File.Extension = ".amx" Then
                                With Me.ListView1.Items
                                    Dim temp(1) As String
                                    ' The last four characters (".amx") are dropped, so the list
                                    ' shows the bare name and the file path can be rebuilt later
                                    ' from both columns.
                                    temp(0) = File.Name.Substring(0, File.Name.Length - 4)
                                    temp(1) = Folder.Name
                                    .Add(New ListViewItem(temp))
                                    Dim tmp As String = Folder.Name & "\" & File.Name.Substring(0, File.Name.Length - 4)
                                    ' The key matches the format that SaveStatus writes, so a
                                    ' check mark made in another view of the same file is
                                    ' restored; unknown files start unchecked.
                                    If CheckList.Contains(tmp) Then
                                        Me.ListView1.Items(Me.ListView1.Items.Count - 1).Checked = CBool(CheckList.Item(tmp))
                                    Else
                                        Me.ListView1.Items(Me.ListView1.Items.Count - 1).Checked = False
                                    End If
                                End With
                            End If
                        Next
                    End If
                Next
            Else
                MessageBox.Show("データディレクトリが見つかりません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Index n refers to the nth child of root 0, so with children all, A and B, index 2
            ' reads the folder name B from the node text.
            Dim fName As Object = Me.TreeView1.Nodes(0).Nodes(index).Text
            If IO.Directory.Exists(Me.Directory & "\Data\" + CStr(fName)) Then
                Dim Files As DirectoryInfo = New DirectoryInfo(Me.Directory & "\Data\" + CStr(fName))
                Dim File As FileInfo
                For Each File In Files.GetFiles
                    If File.Extension = ".amx" Then
                        With Me.ListView1.Items
                            Dim temp(1) As String
                            temp(0) = File.Name.Substring(0, File.Name.Length - 4)
                            temp(1) = CStr(fName)
                            .Add(New ListViewItem(temp))
                            Dim tmp As String = fName + "\" + File.Name.Substring(0, File.Name.Length - 4)
                            If CheckList.Contains(tmp) Then
                                Me.ListView1.Items(Me.ListView1.Items.Count - 1).Checked = CBool(CheckList.Item(tmp))
                            Else
                                Me.ListView1.Items(Me.ListView1.Items.Count - 1).Checked = False
                            End If
                        End With
                    End If
                Next
            Else
                MessageBox.Show("データディレクトリが見つかりません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads SettingData and copies the user ID and password from it; a deserialization error is
    ''' not handled here and reaches the caller after Finally closes the stream.
    ''' </summary>
    Public Function LoadSettingXML(ByVal FilePath As String)

        If File.Exists(FilePath) Then
            Dim fs As New FileStream(FilePath, FileMode.Open)
            Dim xs As New XmlSerializer(GetType(SettingData))

            Try
                Me.SettingData = CType(xs.Deserialize(fs), SettingData)

                Me.UserId = Me.SettingData.UserID
                Me.Password = Me.SettingData.Password
            Finally
                fs.Close()
            End Try
        Else
            ' Without a settings file the program cannot run, so the editor program is started for
            ' first-time setup and this one ends.
            MessageBox.Show("おまかせ君エディターの初期設定を行ってから起動して下さい。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            System.Diagnostics.Process.Start(Application.StartupPath & "/AuctionMagic.exe")
            End
        End If
    End Function

    ''' <summary>
    ''' Copies each visible item's check state into CheckList; entries are never removed, so states
    ''' are kept for every folder viewed during the session.
    ''' </summary>
    Private Sub SaveStatus()
        Dim item As ListViewItem
        For Each item In Me.ListView1.Items
            Dim tmp As String = item.SubItems(1).Text & "\" & item.SubItems(0).Text
            If CheckList.Contains(tmp) Then
                CheckList.Item(tmp) = item.Checked
            Else
                CheckList.Add(tmp, item.Checked)
            End If
        Next
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        BrowserWrapper.ImageOn()
        ' Any node with a parent is a folder child of root 0, and its Index is exactly the index
        ' LoadFiles expects.
        If Not (e.Node.Parent Is Nothing) Then
            LoadFiles(e.Node.Index)
            setListViewVisible(1)
        ElseIf e.Node.Index = 1 Then
            setListViewVisible(2)
            ' The import prompt appears only while the matching list is empty, so a list already
            ' loaded is shown without asking again.
            If Me.ListView2.Items.Count = 0 Then
                If MessageBox.Show("終了したオークションを取り込みますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Me.MenuItem_getReSubmitList1_Click(Nothing, Nothing)
                End If
            End If
        ElseIf e.Node.Index = 2 Then
            setListViewVisible(3)
            If Me.ListView3.Items.Count = 0 Then
                If MessageBox.Show("終了したオークション(落札者なし)を取り込みますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Me.MenuItem_getReSubmitList2_Click(Nothing, Nothing)
                End If
            End If
        ElseIf e.Node.Index = 3 Then
            setListViewVisible(4)
            If Me.ListView4.Items.Count = 0 Then
                If MessageBox.Show("出品中のオークションを取り込みますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Me.MenuItem_getSellingList_Click(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    'アイテムの編集（オークションエディター起動）
    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        ' Runs only with exactly one item selected; the .amx path is rebuilt from the folder and
        ' name columns and opened through the file association.
        If Me.ListView1.SelectedItems.Count <> 1 Then Exit Sub
        Try
            System.Diagnostics.Process.Start(Me.Directory & "\Data\" & Me.ListView1.SelectedItems(0).SubItems(1).Text & "\" & Me.ListView1.SelectedItems(0).SubItems(0).Text & ".amx")
        Catch ex As Exception
            MessageBox.Show("AuctionMagicの起動に失敗しました。" & vbCrLf & vbCrLf & ex.ToString, _
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '削除
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        If Me.ListView1.SelectedItems.Count = 0 Then Exit Sub
        Try
            If MessageBox.Show(Me.ListView1.SelectedItems.Count.ToString & "件の商品を本当に削除しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                ' Item 0 of SelectedItems is always taken because each Remove shrinks the
                ' collection; if a delete fails partway, the files already deleted stay deleted
                ' and the loop stops.
                Do While Me.ListView1.SelectedItems.Count > 0
                    IO.File.Delete(Me.Directory & "\Data\" & Me.ListView1.SelectedItems(0).SubItems(1).Text & "\" & Me.ListView1.SelectedItems(0).SubItems(0).Text & ".amx")
                    Me.ListView1.SelectedItems(0).Remove()
                Loop
            End If
        Catch ex As Exception
            MessageBox.Show("登録アイテムの削除に失敗しました。" & vbCrLf & vbCrLf & ex.ToString, _
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
