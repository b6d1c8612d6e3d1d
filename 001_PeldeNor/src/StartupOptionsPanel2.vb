' Startup options page of the backup-job wizard (Form7): a title and a group of three check boxes.
Public Class StartupOptionsPanel2
    Inherits UserControl

    Friend WithEvents TitleLabel As New Label With {.Location = New Point(20, 20), .AutoSize = True}
    Friend WithEvents OptionsGroup As New GroupBox With {.Location = New Point(20, 50), .Size = New Size(400, 120)}
    Friend WithEvents MachineStartupCheck As New CheckBox With {.Location = New Point(15, 25), .AutoSize = True}
    Friend WithEvents SecondaryOptionCheck As New CheckBox With {.Location = New Point(15, 55), .AutoSize = True}
    Friend WithEvents ExtraOptionCheck As New CheckBox With {.Location = New Point(15, 85), .AutoSize = True}

    Public Sub New()
        OptionsGroup.Controls.AddRange(New Control() {MachineStartupCheck, SecondaryOptionCheck, ExtraOptionCheck})
        Controls.AddRange(New Control() {TitleLabel, OptionsGroup})
    End Sub
End Class
