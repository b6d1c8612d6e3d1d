' Shows the drive that was last inserted: its name and type, and its size (Form1.ComparisonAndDriveWatch OnDriveInserted).
Public Class DriveStatusForm
    Inherits Form

    Friend labBLoc7 As New Label With {.Location = New Point(10, 10), .AutoSize = True, .Visible = False}
    Friend labBHDD7 As New Label With {.Location = New Point(10, 40), .AutoSize = True, .Visible = False}
    Friend labBVerfuegbar7 As New Label With {.Location = New Point(10, 70), .AutoSize = True, .Visible = False}

    Public Sub New()
        Controls.AddRange(New Control() {labBLoc7, labBHDD7, labBVerfuegbar7})
    End Sub
End Class
