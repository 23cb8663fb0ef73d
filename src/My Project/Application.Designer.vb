Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.BKRemote2.Index
        End Sub
    End Class
End Namespace
