Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.ShareRegist.Regist
        End Sub
    End Class
End Namespace
