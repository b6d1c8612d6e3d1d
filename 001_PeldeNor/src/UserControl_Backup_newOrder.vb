' Choice window of a new order whose first choice (RadioButton1) makes FolderSettingsControl's
' folder dialog ask for the restore folder instead of a folder to back up.
Public Class UserControl_Backup_newOrder
    Inherits Form

    Friend WithEvents RadioButton1 As New RadioButton With {.Location = New Point(20, 20), .AutoSize = True}

    Public Sub New()
        Controls.Add(RadioButton1)
    End Sub
End Class
