Imports System
Imports System.Text
Imports System.IO
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Diagnostics

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

#Region " Windows フォームデザイナで生成されたコード "

#End Region

	''' <summary>
	''' Each of shipname6 to shipname10 controls its fee box. The box can be edited only while its
	''' checkbox is ticked, and unticking it keeps whatever text the box already holds.
	''' </summary>
	Private Sub shipname6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname6.CheckedChanged
		shipvalue6.Enabled = shipname6.Checked
	End Sub

	Private Sub shipname7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname7.CheckedChanged
		shipvalue7.Enabled = shipname7.Checked
	End Sub

	Private Sub shipname8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname8.CheckedChanged
		shipvalue8.Enabled = shipname8.Checked
	End Sub

	Private Sub shipname9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname9.CheckedChanged
		shipvalue9.Enabled = shipname9.Checked
	End Sub

	Private Sub shipname10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shipname10.CheckedChanged
		shipvalue10.Enabled = shipname10.Checked
	End Sub

	''' <summary>
	''' Picking an entry copies that entry's text into the matching fee box. shiplist7 and shiplist8
	''' have the same handlers further down.
	''' </summary>
	Private Sub shiplist9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shiplist9.SelectedIndexChanged
		shipvalue9.Text = shiplist9.Items(shiplist9.SelectedIndex).ToString
	End Sub

	Private Sub shiplist10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shiplist10.SelectedIndexChanged
		shipvalue10.Text = shiplist10.Items(shiplist10.SelectedIndex).ToString
	End Sub


	''' <summary>
	''' Pressing Enter in the keyword box runs the Button6 handler with Nothing for both arguments,
	''' so that handler must not depend on sender or e.
	''' </summary>
	Private Sub CateKeyword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CateKeyword.KeyDown
		If e.KeyCode = Keys.Enter Then
			Button6_Click(Nothing, Nothing)
		End If
	End Sub

	''' <summary>
	''' Restores all ten fee boxes from ShipLink, where indexes 0 to 9 serve slots 1 to 10. Slots 1
	''' to 6 always take the stored text as it is.
	''' </summary>
	Private Sub button_shipreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_shipreset.Click
		shipvalue1.Text = ShipLink(0)
		shipvalue2.Text = ShipLink(1)
		shipvalue3.Text = ShipLink(2)
		shipvalue4.Text = ShipLink(3)
		shipvalue5.Text = ShipLink(4)
		shipvalue6.Text = ShipLink(5)
		' For slots 7 to 10, a ShipLink entry that contains a comma holds a list of choices, so
		' the box takes the entry currently selected in that slot's list instead. With nothing
		' selected, SelectedIndex is -1, Items throws, and the Catch leaves the box empty.
		If ShipLink(6).IndexOf(",") <> -1 Then
			Try
				shipvalue7.Text = shiplist7.Items(shiplist7.SelectedIndex).ToString
			Catch
				shipvalue7.Text = ""
			End Try
		Else
			shipvalue7.Text = ShipLink(6)
		End If
		If ShipLink(7).IndexOf(",") <> -1 Then
			Try
				shipvalue8.Text = shiplist8.Items(shiplist8.SelectedIndex).ToString
			Catch
				shipvalue8.Text = ""
			End Try
		Else
			shipvalue8.Text = ShipLink(7)
		End If
		If ShipLink(8).IndexOf(",") <> -1 Then
			Try
				shipvalue9.Text = shiplist9.Items(shiplist9.SelectedIndex).ToString
			Catch
				shipvalue9.Text = ""
			End Try
		Else
			shipvalue9.Text = ShipLink(8)
		End If
		If ShipLink(9).IndexOf(",") <> -1 Then
			Try
				shipvalue10.Text = shiplist10.Items(shiplist10.SelectedIndex).ToString
			Catch
				shipvalue10.Text = ""
			End Try
		Else
			shipvalue10.Text = ShipLink(9)
		End If
	End Sub

	''' <summary>
	''' Opens the selected category folder under Data with the system's default handler for folders.
	''' </summary>
	Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
		Process.Start(Directory & "\Data\" & SaveCategory.SelectedItem.ToString)
	End Sub

	Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
		' An empty name is rejected before any path is built, so Exists and CreateDirectory only
		' ever see a named subfolder of Data.
		If TextBox1.Text = "" Then
			MessageBox.Show("作成する分類フォルダの名前を入力して下さい。")
			Exit Sub
		End If
		Try
			If Not System.IO.Directory.Exists(Me.Directory & "\Data\" & TextBox1.Text) Then
				System.IO.Directory.CreateDirectory(Me.Directory & "\Data\" & TextBox1.Text)
				' Items.Add returns the index of the added entry, so assigning it selects the new
				' category at once and the next save goes there.
				SaveCategory.SelectedIndex = SaveCategory.Items.Add(TextBox1.Text)
				TextBox1.Text = ""
			Else
				MessageBox.Show("指定された分類フォルダは既に存在します。", "エラー")
			End If
		Catch ex As Exception
			' Failures such as an invalid name show the exception's message. TextBox1 is cleared
			' only on success, so the name stays in the box for correction.
			MessageBox.Show(ex.Message, "エラー")
			Exit Sub
		End Try
	End Sub

	''' <summary>
	''' Shared by Button10 and MenuItem29. The manager executable is started only if it is present
	''' in the application directory.
	''' </summary>
	Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click, MenuItem29.Click
		If File.Exists(Directory & "\AuctionMagicManager.exe") Then
			Process.Start(Directory & "\AuctionMagicManager.exe")
		Else
			MessageBox.Show("おまかせ君がインストールされていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub

	''' <summary>
	''' Saves the current listing as an .amx file in the selected category folder. The file is named
	''' from the cleaned title and gets a number when that name is already taken.
	''' </summary>
	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		If Not System.IO.Directory.Exists(Me.Directory & "\Data\" & SaveCategory.SelectedItem.ToString) Then
			MessageBox.Show("データディレクトリが見つかりません。", "エラー")
			Exit Sub
		End If
		Dim sd As SellingData = OutputSellingData()
		' savefile is the unnumbered target, and defaultfile is the same path without the
		' extension, used as the stem for numbered names.
		Dim savefile As String = (Me.Directory & "\Data\" & SaveCategory.SelectedItem.ToString & "\") + CheckFileName(AucTitle.Text) + ".amx"
		Dim defaultfile As String = (Directory & "\Data\" & SaveCategory.SelectedItem.ToString & "\") + CheckFileName(AucTitle.Text)
		Dim savecnt As Integer = 0, th As String

		' Same character cycle as the Title case in SubmitData, with the wrap checks run before
		' use. For example, when DummyChar is 122, this save uses Chr(122) and the counter moves
		' to 123. The next save resets it to 48 before use.
		If DummyChk.Checked Then
			If DummyChar = 123 Then
				DummyChar = 48
			ElseIf DummyChar = 58 Then
				DummyChar = 65
			ElseIf DummyChar = 91 Then
				DummyChar = 97
			End If
			' The same character replaces the backquote in the file path, the numbering stem and
			' the stored title, so the saved name and the title inside the file agree.
			savefile = savefile.Replace("`", Chr(DummyChar))
			defaultfile = defaultfile.Replace("`", Chr(DummyChar))
			sd.Title = sd.Title.Replace("`", Chr(DummyChar))
			' DummyChar is the same field that SubmitData advances, so saves and submits draw from
			' one shared sequence.
			DummyChar += 1
		End If

		' savecnt counts the unnumbered file plus every existing stem-NNN.amx file in the folder,
		' and the new name uses that count. For example, with Foo.amx and Foo-001.amx present,
		' savecnt is 2 and the new file is Foo-002.amx. With only Foo.amx present, the new file is
		' Foo-001.amx.
		If File.Exists(savefile) Then
			savecnt += 1
		End If
		For Each th In System.IO.Directory.GetFiles(Me.Directory & "\Data\" & SaveCategory.SelectedItem.ToString)
			' Like treats [, ?, * and # as pattern characters, so the regex wraps each one in
			' brackets to make it literal, and ### then matches exactly three digits. Both sides
			' are switched to backslashes so that separators compare equal.
			If th.Replace("/", "\") Like System.Text.RegularExpressions.Regex.Replace(defaultfile.Replace("/", "\"), "[[?*#]", "[$0]") & "-###" & ".amx" Then
				savecnt += 1
			End If
		Next
		If savecnt > 0 Then
			savefile = defaultfile & "-" & String.Format("{0:000}", savecnt) & ".amx"
		End If
		' No message follows the write, so Beep is the only sign that the save finished.
		SaveSellingData(savefile, sd)
		Beep()
	End Sub

	Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
		Process.Start(Me.Directory & "\Data")
	End Sub

	''' <summary>
	''' Decrypts a Base64 string with DES and returns the UTF-8 text. The key text's bytes are
	''' fitted once to the DES key length and once to the IV length, so one key text supplies both.
	''' Bad Base64 or a wrong key throws to the caller, since nothing here catches it.
	''' </summary>
	Private Function DecryptString(ByVal str As String, ByVal key As String) As String
		Dim des As New System.Security.Cryptography.DESCryptoServiceProvider() 'DESオブジェクトの作成
		Dim keyBytes() As Byte
		Dim bytesDec() As Byte
		Dim cs As CryptoStream


		keyBytes = System.Text.Encoding.UTF8.GetBytes(key)
		des.Key = ResizeBytesArray(keyBytes, des.Key.Length)
		des.IV = ResizeBytesArray(keyBytes, des.IV.Length)

		bytesDec = System.Convert.FromBase64String(str)
		Dim msDec As New System.IO.MemoryStream(bytesDec)
		Dim desdencrypt As ICryptoTransform
		desdencrypt = des.CreateDecryptor()
		cs = New CryptoStream(msDec, desdencrypt, System.Security.Cryptography.CryptoStreamMode.Read)
		' The CryptoStream decrypts while StreamReader reads, and it removes the block padding
		' before the text is decoded as UTF-8.
		Dim srDec As New System.IO.StreamReader(cs, System.Text.Encoding.UTF8)
		Dim decrypted As String = srDec.ReadToEnd()
		' Reader and streams are closed in the reverse order of their creation. The Nothing
		' assignments that follow only clear local references.
		srDec.Close()
		cs.Close()
		msDec.Close()
		bytesDec = Nothing
		des = Nothing
		keyBytes = Nothing
		msDec = Nothing
		desdencrypt = Nothing
		cs = Nothing
		srDec = Nothing
		Return decrypted
	End Function
	''' <summary>
	''' Returns a new array of exactly newSize bytes derived from bytes.
	''' </summary>
	Private Function ResizeBytesArray(ByVal bytes() As Byte, ByVal newSize As Integer) As Byte()
		'newSize分のバイト配列を用意する
		Dim newBytes(newSize - 1) As Byte
		Dim i As Integer
		' A shorter input is copied to the front and the rest stays zero. For example, a 5-byte
		' key fitted to 8 bytes gives those 5 bytes followed by 3 zero bytes.
		If bytes.Length < newSize Then
			'指定のバイト配列のほうが小さいとき
			'newBytesの必要な部分にコピー
			For i = 0 To bytes.Length - 1
				newBytes(i) = bytes(i)
			Next
		Else
			'指定のバイト配列のほうが大きいとき
			Dim j As Integer = 0
			For i = newSize To bytes.Length - 1
				'XORをとる
				newBytes(j) = CType(newBytes(j) Xor bytes(i), Byte)
				j += 1
				'newBytesの最後まで達したら、最初に戻る
				If j >= newBytes.Length Then
					j = 0
				End If
			Next
		End If
		Return newBytes
	End Function

	''' <summary>
	''' Shared by both price boxes. The offer option is enabled only when the start price is
	''' non-empty and its text equals HopePrice exactly. The comparison is on text, so 1000 and
	''' 01000 leave it disabled.
	''' </summary>
	Private Sub changeChkOfferEnableStatus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartPrice.TextChanged, HopePrice.TextChanged
		If StartPrice.Text <> "" AndAlso StartPrice.Text = HopePrice.Text Then
			chkOffer.Enabled = True
		Else
			chkOffer.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Starts the registration tool only if its executable is present in the application directory.
	''' </summary>
	Private Sub MenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
		If File.Exists(Directory & "\Regist.exe") Then
			Process.Start(Directory & "\Regist.exe")
		Else
			MessageBox.Show("レジストツールが見つかりません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub

	''' <summary>
	''' Clearing an empty list only beeps. Otherwise the preview image is cleared along with the
	''' list, so no picture stays on show.
	''' </summary>
	Private Sub PictureAllDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureAllDel.Click
		If PictureList.Items.Count = 0 Then
			Beep()
			Return
		End If
		PictureList.Items.Clear()
		PictureBox.Image = Nothing
	End Sub

	''' <summary>
	''' Ctrl+A selects all the text in any of these boxes. sender is cast to TextBox, so every
	''' control in the Handles list must be a TextBox.
	''' </summary>
	Private Sub AucCom_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles AucTitle.KeyDown, StatusComment.KeyDown, RetPolicyComment.KeyDown, PictureComment3.KeyDown, PictureComment2.KeyDown, PictureComment1.KeyDown, AucCom.KeyDown, AucCity.KeyDown, AucCategory.KeyDown, shipvalue1.KeyDown, shipvalue2.KeyDown, shipvalue3.KeyDown, shipvalue4.KeyDown, shipvalue5.KeyDown, shipvalue6.KeyDown, shipvalue7.KeyDown, shipvalue8.KeyDown, shipvalue9.KeyDown, shipvalue10.KeyDown, TextBox1.KeyDown
		Dim obj As TextBox = sender
		If e.KeyCode = Keys.A AndAlso e.Control = True Then
			obj.SelectAll()
		End If
	End Sub

	Private Sub shiplist8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shiplist8.SelectedIndexChanged
		shipvalue8.Text = shiplist8.Items(shiplist8.SelectedIndex).ToString
	End Sub

	Private Sub shiplist7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shiplist7.SelectedIndexChanged
		shipvalue7.Text = shiplist7.Items(shiplist7.SelectedIndex).ToString
	End Sub

	''' <summary>
	''' Mirrors the embedded browser's status text in the first status bar panel.
	''' </summary>
	Private Sub AxWebBrowser1_StatusTextChange(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles AxWebBrowser1.StatusTextChange
		StatusBarPanel1.Text = e.text
	End Sub

End Class
