''' <summary>
''' A modal keyword dialog that closes with OK when the text is not blank, on either the button or
''' Enter, and with No on cancel. The caller then reads the words through GetKeywords.
''' </summary>
Public Class SearchForm

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        If SearchKeyword.Text.Trim = "" Then
            MessageBox.Show("検索するキーワードを入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Public Function GetKeywords() As String()
        If SearchKeyword.Text.Trim = "" Then
            ' For blank text this returns a one-element array whose element is Nothing, not an
            ' empty array.
            Return New String(0) {}
        Else
            Dim Keyword As String
            ' Full-width spaces (U+3000) count as separators. Splitting on a single space keeps
            ' empty entries, so "a  b" yields "a", "" and "b".
            Keyword = SearchKeyword.Text.Replace(ChrW(12288), " ")
            Return Keyword.Split(" "c)
        End If
    End Function

    Private Sub SearchKeyword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SearchKeyword.KeyDown
        If (e.KeyCode = Keys.Enter) And (SearchKeyword.Text.Trim <> "") Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
