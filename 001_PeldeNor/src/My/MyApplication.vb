Namespace My
    Partial Friend Class MyApplication
        ' An exception in the window's own code goes to the Windows Forms exception dialog, where
        ' the user can go on, as on Windows; Mono would end the program instead.
        Protected Overrides Function OnInitialize(commandLineArgs As ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            AddHandler System.Windows.Forms.Application.ThreadException, Sub(sender, e) Call New ThreadExceptionDialog(e.Exception).ShowDialog()
            Return MyBase.OnInitialize(commandLineArgs)
        End Function

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PeldeNor.Form1
        End Sub
    End Class
End Namespace
