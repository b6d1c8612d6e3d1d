' Login check window whose second choice (Be_RadioButton2) makes FolderSettingsControl2's folder
' dialog ask for a subfolder of the company folder instead of the user's own files.
Public Class PrüfeLogin
    Inherits Form

    Friend WithEvents Be_RadioButton2 As New RadioButton With {.Location = New Point(20, 20), .AutoSize = True}

    Public Sub New()
        Controls.Add(Be_RadioButton2)
    End Sub
End Class
