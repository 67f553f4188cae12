' Validates the listing form before it is submitted: one function walks the fields tab by tab,
' from title, description and image comments through category, quantity, prices, condition notes,
' payment and region. Length limits are measured in Shift_JIS bytes, so a full-width character
' costs two bytes and a half-width one costs one. Every failure path leaves through Exit Function,
' so the caller gets the Boolean default False, and only reaching the end yields True. The submit
' button is hidden first, and one field, the buy-now price, may be rewritten during the check.
Option Explicit On 

Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region "チェック"
    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure: it shows a message,
    ''' switches to the tab holding the field and focuses it where there is one. Tab 0 holds text
    ''' and images, tab 1 the category, tab 2 prices, condition, payment and region. Gives True
    ''' when every check passes.
    ''' </summary>
    Function Check() As Boolean

        ' Hidden before any check runs; nothing in this function makes it visible again, on
        ' success or on failure.
        SubmitButton.Visible = False

        ' タイトル入力確認
        If AucTitle.Text = "" Then
            ' Exit Function below returns False, the Boolean default, because the result is never
            ' assigned before Return True.
            MessageBox.Show("タイトルが入力されていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 0
            AucTitle.Focus()
            Exit Function
        End If


        ' タイトル文字数確認
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(AucTitle.Text) > 60 Then
            ' The excess shown is the byte count minus 60; for example, 35 full-width characters
            ' take 70 bytes, so the message asks to remove 10 bytes.
            MessageBox.Show("タイトルの文字数が制限を超えています。" & vbCrLf & (System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(AucTitle.Text) - 60).ToString & "[Byte] 削ってください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 0
            AucTitle.Focus()
            Exit Function
        End If

        ' 商品説明入力確認
        If AucCom.Text = "" Then
            MessageBox.Show("商品説明が入力されていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 0
            AucCom.Focus()
            Exit Function
        End If
        ' 画像コメント文字数確認
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(PictureComment1.Text) > 40 Then
            ' The limit is 40 bytes because each full-width character counts two bytes in
            ' Shift_JIS, which matches the 20-character wording of the message.
            MessageBox.Show("画像コメント1を全角20文字以内で入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 0
            PictureComment1.Focus()
            Exit Function
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(PictureComment2.Text) > 40 Then
            MessageBox.Show("画像コメント2を全角20文字以内で入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 0
            PictureComment2.Focus()
            Exit Function
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(PictureComment3.Text) > 40 Then
            MessageBox.Show("画像コメント3を全角20文字以内で入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 0
            PictureComment3.Focus()
            Exit Function
        End If

        ' 画像列挙
        If PictureList.Items.Count < 3 Then
            ' Comments may be filled only for images that exist: with N items in PictureList,
            ' every comment above N must be empty. The checks run from comment 3 down, so with one
            ' image a filled comment 3 is reported before comment 2.
            If PictureComment3.Text <> "" Then
                MessageBox.Show("画像を掲載しない場合は画像コメントを記入できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabControl1.SelectedIndex = 0
                PictureComment3.Focus()
                Exit Function
            End If
        End If
        If PictureList.Items.Count < 2 Then
            If PictureComment2.Text <> "" Then
                MessageBox.Show("画像を掲載しない場合は画像コメントを記入できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabControl1.SelectedIndex = 0
                PictureComment2.Focus()
                Exit Function
            End If
        End If
        If PictureList.Items.Count < 1 Then
            If PictureComment1.Text <> "" Then
                MessageBox.Show("画像を掲載しない場合は画像コメントを記入できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabControl1.SelectedIndex = 0
                PictureComment1.Focus()
                Exit Function
            End If
        End If

        ' 出品カテゴリ入力確認
        If AucCategory.Text = "" Then
            ' Nothing is focused here; the user is only taken to the category tab.
            MessageBox.Show("出品カテゴリが指定されていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 1
            Exit Function
        End If

        ' 出品数量入力確認
        If AucQuan.Text = "" Or AucQuan.Text = "0" Then
            ' Only an empty box or the exact text 0 is rejected; other content is not parsed here.
            MessageBox.Show("出品数量が入力されていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 2
            AucQuan.Focus()
            Exit Function
        End If

        ' 開始価格入力確認
        If StartPrice.Text = "" Or StartPrice.Text = "0" Then
            MessageBox.Show("開始価格が入力されていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 2
            StartPrice.Focus()
            Exit Function
        End If


        ' 即決価格
        If HopePrice.Text = "0" Then HopePrice.Text = ""
        ' 開始価格と即決価格の関係
        Try
            ' A buy-now price of 0 was cleared just above, so zero means no buy-now price and
            ' skips the comparison; the cleared value stays in the field the user sees.
            If HopePrice.Text <> "" Then
                ' Int converts the text and takes its floor, so a start price of 1000 against a
                ' buy-now price of 999 fails, while equal values pass because only a larger start
                ' price is rejected.
                If Int(StartPrice.Text) > Int(HopePrice.Text) Then
                    MessageBox.Show("即決価格は開始価格よりも大きい値を指定してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TabControl1.SelectedIndex = 2
                    HopePrice.Focus()
                    Exit Function
                End If
            End If
        Catch
            ' Non-numeric text throws during conversion, which fails the check like the others.
            MessageBox.Show("即決価格、開始価格には数字を入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Nothing is focused on this path because either price could hold the bad text.
            TabControl1.SelectedIndex = 2
            Exit Function
        End Try

        ' 商品の状態でその他の場合の備考
        If radioStatus3.Checked = True And StatusComment.Text = "" Then
            ' Choosing radioStatus3 makes the note mandatory, which is the case the message
            ' describes.
            MessageBox.Show("商品の状態でその他を選択した時は備考を必ず入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 2
            StatusComment.Focus()
            Exit Function
        End If

        ' 商品の状態の備考の文字数
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(StatusComment.Text) > 30 Then
            ' 30 bytes allows 15 full-width characters; this length is checked even when
            ' radioStatus3 is not chosen.
            MessageBox.Show("商品の状態の備考を全角15文字以内で入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 2
            StatusComment.Focus()
            Exit Function
        End If

        ' 返品の可否の備考の文字数
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(RetPolicyComment.Text) > 60 Then
            ' 60 bytes allows 30 full-width characters.
            MessageBox.Show("返品の可否の備考を全角30文字以内で入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 2
            RetPolicyComment.Focus()
            Exit Function
        End If

        ' 支払方法の入力確認
        Dim ptypecnt As Integer
        ' Or on these 0/1 values acts as a logical OR, so ptypecnt ends as 1 when any option
        ' qualifies and 0 otherwise; it is not a count. A paymethod box qualifies only when it is
        ' checked and its Text is non-empty, while the other four boxes qualify on Checked alone.
        ptypecnt = If(chkypmOK.Checked Or chkaspj1.Checked Or chkaspj3.Checked Or chkaspj4.Checked, 1, 0) Or _
                    If(paymethod1.Checked = True AndAlso paymethod1.Text <> "", 1, 0) Or _
                    If(paymethod2.Checked = True AndAlso paymethod2.Text <> "", 1, 0) Or _
                    If(paymethod3.Checked = True AndAlso paymethod3.Text <> "", 1, 0) Or _
                    If(paymethod4.Checked = True AndAlso paymethod4.Text <> "", 1, 0)

        If ptypecnt = 0 Then
            MessageBox.Show("支払方法を指定してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 2
            Exit Function
        End If

        ' 地域の入力確認
        If AucPref.SelectedIndex < 0 Or AucPref.SelectedIndex > 47 Then
            ' Indexes 0 through 47 (48 entries) are accepted; -1, meaning no selection, fails.
            MessageBox.Show("出品地域が指定されていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TabControl1.SelectedIndex = 2
            AucPref.Focus()
            Exit Function
        End If

        ' Reached only when every check above has passed.
        Return True
    End Function
#End Region


End Class
