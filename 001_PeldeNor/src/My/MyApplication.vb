Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PeldeNor.Form1
        End Sub
    End Class
End Namespace
