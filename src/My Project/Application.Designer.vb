Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.服务器安全管理工具.QzSafe
        End Sub
    End Class
End Namespace
