' Builds an HTML anchor tag from the dialog's link text, URL and optional mail subject and body.
' The constructor keeps the caller's TextBox and fills the link text from its selection. The
' convert button checks the fields, picks a web or mailto form of the tag, and then replaces the
' TextBox selection or, when nothing is selected, puts the tag on the clipboard before closing.
Option Explicit On 

Imports System.Web.HttpUtility

Public Class HtmlLink
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New(ByVal tb As TextBox)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Kept so the convert handler can write the finished tag back into the caller's selection.
        Me.tb = tb
        LinkText.Text = Me.tb.SelectedText

    End Sub

#End Region

    Private tb As TextBox

    ''' <summary>
    ''' Clears every input field; the stored TextBox and its selection are left as they are.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        LinkText.Text = ""
        LinkURL.Text = ""
        MailSubject.Text = ""
        MailBody.Text = ""
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    '変換処理
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        '未入力時処理
        If LinkURL.Text = "" Then
            MessageBox.Show("リンク先のURL・メールアドレスが入力されていません。")
            Exit Sub
        End If

        ' An empty link text falls back to the URL as typed, so "example.com" becomes its own
        ' label.
        If LinkText.Text = "" Then
            LinkText.Text = LinkURL.Text
        End If

        Dim PasteText As String

        PasteText = "<a href=""http://" + LinkURL.Text + """ target=new>" + LinkText.Text + "</a>"

        ' An "@" anywhere in the input selects the mailto form, and any "mailto:" the user typed
        ' is stripped so it isn't doubled.
        If Me.LinkURL.Text.IndexOf("@") <> -1 Then
            'メールアドレス
            LinkURL.Text = LinkURL.Text.Replace("mailto:", "")
            PasteText = "<a href=""mailto:" + LinkURL.Text + """>" + LinkText.Text + "</a>"
            '本文指定有り、タイトル指定無し
            If MailSubject.Text = "" And MailBody.Text <> "" Then
                ' Text is URL-encoded as Shift_JIS bytes, and each "+" that UrlEncode makes for a
                ' space is turned into "%20" so spaces stay spaces in the mailto query.
                PasteText = "<a href=""mailto:" + LinkURL.Text + _
                    "?body=" + UrlEncode(MailBody.Text, System.Text.Encoding.GetEncoding("Shift_JIS")).Replace("+", "%20") + """>" + LinkText.Text + "</a>"
            End If
            'タイトル指定有り、本文指定無し
            If MailSubject.Text <> "" And MailBody.Text = "" Then
                PasteText = "<a href=""mailto:" + Me.LinkURL.Text + _
                    "?subject=" + UrlEncode(MailSubject.Text, System.Text.Encoding.GetEncoding("Shift_JIS")).Replace("+", "%20") + """>" + LinkText.Text + "</a>"
            End If
            '本文とタイトル指定有り
            If MailSubject.Text <> "" And MailBody.Text <> "" Then
                PasteText = "<a href=""mailto:" + LinkURL.Text + _
                    "?subject=" + UrlEncode(MailSubject.Text, System.Text.Encoding.GetEncoding("Shift_JIS")).Replace("+", "%20") + _
                    "&body=" + UrlEncode(MailBody.Text, System.Text.Encoding.GetEncoding("Shift_JIS")).Replace("+", "%20") + """>" + LinkText.Text + "</a>"
            End If
        ElseIf LinkURL.Text.IndexOf("http://") = 0 Or (LinkURL.Text).IndexOf("https://") = 0 Then
            '構文修正
            PasteText = "<a href=""" + LinkURL.Text + """ target=new>" + LinkText.Text + "</a>"
        End If

        ' Reads the TextBox selection at click time, not the copy taken into the link text at
        ' construction.
        If Me.tb.SelectedText = "" Then
            ' Passing True keeps the data on the clipboard after the application exits.
            Clipboard.SetDataObject(PasteText, True)
            MessageBox.Show("クリップボードに転送しました。" + vbNewLine + "テキストボックス上で右クリック→貼り付けを行ってください。")
        Else
            Me.tb.SelectedText = PasteText
        End If
        Me.Close()        'フォームを閉じる
    End Sub
End Class
