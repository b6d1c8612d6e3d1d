' Local-folder window that Form5 opens for a backup to a folder on this disk or an attached drive:
' a path box, a description box and a choice box.
Public Class Form12
    Inherits Form

    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(20, 20), .Size = New Size(440, 20)}
    Friend WithEvents TextBox2 As New TextBox With {.Location = New Point(20, 50), .Size = New Size(440, 80), .Multiline = True}
    Friend WithEvents ComboBox1 As New ComboBox With {.Location = New Point(20, 140), .Size = New Size(200, 21)}

    Public Sub New()
        ClientSize = New Size(480, 180)
        Controls.AddRange(New Control() {TextBox1, TextBox2, ComboBox1})
    End Sub
End Class
