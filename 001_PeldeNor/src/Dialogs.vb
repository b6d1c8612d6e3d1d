' Dialog6, Dialog8, Dialog9: windows whose captions the language switch (Form1.LanguageSwitch) sets and that no
' existing form is known to be; each is the plainest form holding just the captions the switch sets.

Public Class Dialog6
    Inherits Form

    Friend Caption1 As New Label

    Public Sub New()
        Controls.AddRange(New Control() {Caption1})
    End Sub
End Class

Public Class Dialog8
    Inherits Form

    Friend Caption1 As New Label, Caption2 As New Label, Caption3 As New Label

    Public Sub New()
        Controls.AddRange(New Control() {Caption1, Caption2, Caption3})
    End Sub
End Class

Public Class Dialog9
    Inherits Form

    Friend Caption1 As New Label, Caption2 As New Label

    Public Sub New()
        Controls.AddRange(New Control() {Caption1, Caption2})
    End Sub
End Class
