Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WordIVSSearch_F_100.Form1
        End Sub
    End Class
End Namespace
