Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.configuration
Imports System.Text

''' <summary>
''' Registers the software: the form checks a user ID and an 8-character key, sends them to a web
''' page in the embedded browser, and reads the page text once it finishes loading. On a success
''' reply, the ID and the product text are encrypted with the returned code and with the machine
''' name, and the bundle is encrypted again and written to Regist.dat next to the executable. Then
''' the main program is started and the application ends. An error reply only shows a message so the
''' user can retry.
''' </summary>
Public Class Regist

    Public Sub New()
        MyBase.New()

        '  (Windows フォーム デザイナで必要)
        InitializeComponent()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Checks run in order and stop at the first failure: both fields filled, an "@" and a "."
        ' in the ID, then a key of exactly 8 characters.
        If TextBox1.Text = "" Then
            MessageBox.Show("ユーザーIDが入力されていません。")
            Exit Sub
        End If

        If TextBox2.Text = "" Then
            MessageBox.Show("認証キーが入力されていません。")
            Exit Sub
        End If

        If TextBox1.Text.IndexOf("@") = -1 Then
            MessageBox.Show("ユーザーIDが正しくありません。")
            Exit Sub
        End If

        If TextBox1.Text.IndexOf(".") = -1 Then
            MessageBox.Show("ユーザーIDが正しくありません。")
            Exit Sub
        End If

        If TextBox2.Text.Length <> "8" Then
            MessageBox.Show("認証キーが正しくありません。")
            Exit Sub
        End If

        ' The reply is not read here; it reaches AxWebBrowser1_DocumentComplete when the page has
        ' loaded.
        AxWebBrowser1.Navigate("http://www.shareware-vendor.example/prog/aucm/regist_get.php?pass=YOUR_PASS&mail=" & TextBox1.Text & "&key=" & TextBox2.Text)

    End Sub

    ''' <summary>
    ''' Runs for every loaded page, including the version page opened on load, and decides by
    ''' searching the page text; a page matching none of the phrases does nothing.
    ''' </summary>
    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        Try
            Dim str As String = AxWebBrowser1.Document.body.innerTEXT
            ' Text of a page that could not be reached ends the whole application rather than
            ' allowing a retry.
            If str.IndexOf("ページが見つかりません") <> -1 Or str.IndexOf("サーバーが見つからない") <> -1 Or str.IndexOf("取り消されたアクション") <> -1 Then
                MessageBox.Show("ウェブページへアクセスできませんでした。" & vbCrLf & "ソフトウェアを強制終了します。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
            If str.IndexOf("エラー") <> -1 Then
                ' The page text is shown without its first 4 characters, and the form stays open.
                MessageBox.Show(str.Substring(4), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If str.IndexOf("認証成功") <> -1 Then

                ' Everything after the first 9 characters of the reply is used both as a stored
                ' value and as the encryption key for the lines below.
                Dim regcodetmp As String = str.Substring(9)

                'レジストファイル作成
                Dim hostname As String
                Try
                    hostname = Dns.GetHostName()
                Catch ex As Exception
                    ' If the host name cannot be read, a fixed name is used, so a file is still
                    ' written.
                    hostname = "OmakaseKun"
                End Try

                Dim registemail2 As String

                Try
                    registemail2 = EncryptString(TextBox1.Text, hostname)
                Catch ex As Exception
                    registemail2 = EncryptString(TextBox1.Text, "OmakaseKun")
                End Try

                ' Four lines joined with CRLF: the product text and the ID encrypted with the
                ' returned code, the code itself, and the ID encrypted with the host name.
                Dim registmail3 As String = EncryptString(Product.Text, regcodetmp) & vbCrLf & regcodetmp & vbCrLf & EncryptString(TextBox1.Text, regcodetmp) & vbCrLf & registemail2
                Dim regist As String = EncryptString(registmail3, "Omakase")

                ' FileMode.Create overwrites any earlier Regist.dat.
                Dim stream As System.IO.FileStream = New System.IO.FileStream(Application.StartupPath & "\Regist.dat", System.IO.FileMode.Create)
                Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(stream)
                sw.Write(regist)
                sw.Close()
                stream.Close()

                MessageBox.Show("ユーザー認証が完了しました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Try
                    ' A failure to start the main program is ignored; the application ends either
                    ' way.
                    System.Diagnostics.Process.Start(Application.StartupPath & "/AuctionMagicManager.exe")
                Catch

                End Try

                End
            End If

        Catch ex As Exception
            ' Any exception in this handler, including one while writing the file, is shown in
            ' full and ends the application.
            MessageBox.Show("レジストファイルの作成に失敗しました。" & ex.ToString(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Encrypts the UTF-8 bytes of str with DES under a key and IV both derived from key, so they
    ''' are identical, and returns the result as Base64.
    ''' </summary>
    Private Function EncryptString(ByVal str As String, ByVal key As String) As String
        'UTF8文字列をバイト型配列に変換
        Dim strBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
        Dim encrypted As Byte()
        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New _
            System.Security.Cryptography.DESCryptoServiceProvider()
        '共有鍵を変換してセット
        Dim keyBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(key)
        ' DES takes an 8-byte key and an 8-byte IV, so the key bytes are fitted to those lengths.
        des.Key = ResizeBytesArray(keyBytes, des.Key.Length)
        des.IV = ResizeBytesArray(keyBytes, des.IV.Length)
        '暗号化する
        Dim ms As New System.IO.MemoryStream()
        Dim encryptor As ICryptoTransform = des.CreateEncryptor()
        Dim encStream As New CryptoStream(ms, _
            encryptor, System.Security.Cryptography.CryptoStreamMode.Write)
        encStream.Write(strBytes, 0, strBytes.Length)
        ' FlushFinalBlock writes the padded last block; reading ms before it would lose the final
        ' bytes.
        encStream.FlushFinalBlock()
        encrypted = ms.ToArray()
        '閉じる
        encStream.Close()
        ms.Close()

        'オブジェクト破棄
        strBytes = Nothing
        des = Nothing
        keyBytes = Nothing
        ms = Nothing
        encryptor = Nothing
        encStream = Nothing
        Return System.Convert.ToBase64String(encrypted)
    End Function

    ''' <summary>
    ''' バイト型配列の長さを変更する
    ''' </summary>
    ''' <param name="bytes">もとになるバイト型配列</param>
    ''' <param name="newSize">新しい配列の長さ。</param>
    ''' <returns>新しいバイト型配列。</returns>
    Private Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        Dim newBytes(newSize - 1) As Byte
        ' Short input is copied to the front and the rest stays zero: a 5-byte key sized to 8
        ' gives its 5 bytes followed by 3 zero bytes.
        If bytes.Length < newSize Then
            '元の配列の方が短い時
            'newBytesの後ろの方に、bytesの要素がコピーされないまま残る
            Dim i As Integer
            For i = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next
        Else
            'bytesの後ろの方の要素を、newBytesの前の方の要素とXORする
            Dim i As Integer = 0
            Dim j As Integer
            For j = newSize To bytes.Length - 1
                newBytes(i) = CType(newBytes(i) Xor bytes(j), Byte)
                i += 1
                If i >= newBytes.Length Then
                    i = 0
                End If
            Next
        End If
        Return newBytes
    End Function

    Private Sub RegistForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens the version page when the form loads; its text also passes through the
        ' DocumentComplete checks.
        AxWebBrowser1.Navigate("http://www.shareware-vendor.example/prog/aucm/version.html")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens the site in the default browser rather than the embedded one.
        System.Diagnostics.Process.Start("http://www.shareware-vendor.example/prog/aucm/")
    End Sub
End Class
