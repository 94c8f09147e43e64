Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Win11ContextMenuDeleter.Form1
        End Sub
    End Class
End Namespace
