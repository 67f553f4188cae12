<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HtmlTag
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TagText As System.Windows.Forms.TextBox
    Friend WithEvents BoldCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColorList As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SizeList As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
     Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TagText = New System.Windows.Forms.TextBox
        Me.BoldCheck = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ColorList = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SizeList = New System.Windows.Forms.ComboBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "■装飾する文字"
        '
        'TagText
        '
        Me.TagText.Location = New System.Drawing.Point(16, 32)
        Me.TagText.Name = "TagText"
        Me.TagText.Size = New System.Drawing.Size(320, 19)
        Me.TagText.TabIndex = 1
        '
        'BoldCheck
        '
        Me.BoldCheck.Location = New System.Drawing.Point(16, 64)
        Me.BoldCheck.Name = "BoldCheck"
        Me.BoldCheck.Size = New System.Drawing.Size(160, 20)
        Me.BoldCheck.TabIndex = 2
        Me.BoldCheck.Text = "太字"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "■文字色"
        '
        'ColorList
        '
        Me.ColorList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColorList.Items.AddRange(New Object() {"指定なし", "赤", "青", "緑", "オレンジ", "紫", "黒", "灰色"})
        Me.ColorList.Location = New System.Drawing.Point(104, 92)
        Me.ColorList.Name = "ColorList"
        Me.ColorList.Size = New System.Drawing.Size(120, 20)
        Me.ColorList.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "■文字サイズ"
        '
        'SizeList
        '
        Me.SizeList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SizeList.Items.AddRange(New Object() {"指定なし", "1", "2", "3", "4", "5", "6", "7"})
        Me.SizeList.Location = New System.Drawing.Point(104, 124)
        Me.SizeList.Name = "SizeList"
        Me.SizeList.Size = New System.Drawing.Size(120, 20)
        Me.SizeList.TabIndex = 6
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(240, 168)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 24)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "完成"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(128, 168)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(96, 24)
        Me.Button3.TabIndex = 8
        Me.Button3.Text = "キャンセル"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(16, 168)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(96, 24)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = "クリア"
        '
        'HtmlTag
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(352, 208)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TagText)
        Me.Controls.Add(Me.BoldCheck)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ColorList)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SizeList)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Name = "HtmlTag"
        Me.Text = "文字装飾フォーム"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
