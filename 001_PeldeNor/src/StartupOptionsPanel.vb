' Startup options page of the restore wizard (Form6): a title and a group of three check boxes.
Public Class StartupOptionsPanel
    Inherits UserControl

    Friend WithEvents TitleLabel As New Label With {.Location = New Point(20, 20), .AutoSize = True}
    Friend WithEvents StartupGroup As New GroupBox With {.Location = New Point(20, 50), .Size = New Size(400, 120)}
    Friend WithEvents AllUsersCheck As New CheckBox With {.Location = New Point(15, 25), .AutoSize = True}
    Friend WithEvents CurrentUserCheck As New CheckBox With {.Location = New Point(15, 55), .AutoSize = True}
    Friend WithEvents StartHiddenCheck As New CheckBox With {.Location = New Point(15, 85), .AutoSize = True}

    Public Sub New()
        StartupGroup.Controls.AddRange(New Control() {AllUsersCheck, CurrentUserCheck, StartHiddenCheck})
        Controls.AddRange(New Control() {TitleLabel, StartupGroup})
    End Sub
End Class
