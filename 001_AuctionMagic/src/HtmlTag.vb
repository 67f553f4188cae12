Option Explicit On 

''' <summary>
''' Dialog that wraps a text in the HTML decoration tags it offers (bold, colour, size), then writes
''' the result into the selection of tb or onto the clipboard, as HtmlLink does for links.
''' </summary>
Public Class HtmlTag
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal tb As TextBox)
        MyBase.New()

        InitializeComponent()
        Me.tb = tb
        TagText.Text = Me.tb.SelectedText
        ColorList.SelectedIndex = 0
        SizeList.SelectedIndex = 0
    End Sub

    Private tb As TextBox

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TagText.Text = ""
        BoldCheck.Checked = False
        ColorList.SelectedIndex = 0
        SizeList.SelectedIndex = 0
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    '変換処理
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TagText.Text = "" Then
            MessageBox.Show("装飾する文字が入力されていません。")
            Exit Sub
        End If

        Dim PasteText As String = TagText.Text
        If BoldCheck.Checked Then
            PasteText = "<b>" + PasteText + "</b>"
        End If
        Dim Attributes As String = ""
        If ColorList.SelectedIndex > 0 Then
            Attributes += " color=""" + ColorValues(ColorList.SelectedIndex) + """"
        End If
        If SizeList.SelectedIndex > 0 Then
            Attributes += " size=""" + SizeList.SelectedItem.ToString + """"
        End If
        If Attributes <> "" Then
            PasteText = "<font" + Attributes + ">" + PasteText + "</font>"
        End If

        If Me.tb.SelectedText = "" Then
            Clipboard.SetDataObject(PasteText, True)
            MessageBox.Show("クリップボードに転送しました。" + vbNewLine + "テキストボックス上で右クリック→貼り付けを行ってください。")
        Else
            Me.tb.SelectedText = PasteText
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' The colour values, in the order of ColorList's items; index 0 is "no colour".
    ''' </summary>
    Private ReadOnly ColorValues() As String = {"", "red", "blue", "green", "orange", "purple", "black", "gray"}
End Class
