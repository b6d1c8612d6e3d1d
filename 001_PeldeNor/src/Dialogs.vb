' Dialog1-9: windows whose captions the language switch (Form1.49) sets and that nothing else names;
' each is the plainest form holding just the captions and pages that the switch sets.

Public Class Dialog1
    Inherits Form

    Friend Caption1 As New Label, Caption2 As New Label, Caption3 As New Label, Caption4 As New Label, Caption5 As New Label, Caption6 As New Label, Caption7 As New Label, Caption8 As New Label, Caption9 As New Label, Caption10 As New Label, Caption11 As New Label, Caption12 As New Label, Caption13 As New Label, Caption14 As New Label, Caption15 As New Label, Caption16 As New Label, Caption17 As New Label, Caption18 As New Label, Caption19 As New Label, Caption20 As New Label, Caption21 As New Label, Caption22 As New Label, Caption23 As New Label, Caption24 As New Label, Caption25 As New Label, Caption26 As New Label, Caption27 As New Label, Caption28 As New Label, Caption29 As New Label, Caption30 As New Label, Caption31 As New Label, Caption32 As New Label, Caption33 As New Label, Caption34 As New Label, Caption35 As New Label, Caption36 As New Label, Caption37 As New Label, Caption38 As New Label, Caption39 As New Label, Caption40 As New Label, Caption41 As New Label, Caption42 As New Label, Caption43 As New Label, Caption44 As New Label, Caption45 As New Label, Caption46 As New Label, Caption47 As New Label, Caption48 As New Label, Caption49 As New Label, Caption50 As New Label, Caption51 As New Label, Caption52 As New Label, Caption53 As New Label, Caption54 As New Label, Caption55 As New Label, Caption56 As New Label, Caption57 As New Label, Caption58 As New Label, Caption59 As New Label, Caption60 As New Label, Caption61 As New Label, Caption62 As New Label, Caption63 As New Label, Caption64 As New Label, Caption65 As New Label, Caption66 As New Label, Caption67 As New Label, Caption68 As New Label

    Public Sub New()
        Controls.AddRange(New Control() {Caption1, Caption2, Caption3, Caption4, Caption5, Caption6, Caption7, Caption8, Caption9, Caption10, Caption11, Caption12, Caption13, Caption14, Caption15, Caption16, Caption17, Caption18, Caption19, Caption20, Caption21, Caption22, Caption23, Caption24, Caption25, Caption26, Caption27, Caption28, Caption29, Caption30, Caption31, Caption32, Caption33, Caption34, Caption35, Caption36, Caption37, Caption38, Caption39, Caption40, Caption41, Caption42, Caption43, Caption44, Caption45, Caption46, Caption47, Caption48, Caption49, Caption50, Caption51, Caption52, Caption53, Caption54, Caption55, Caption56, Caption57, Caption58, Caption59, Caption60, Caption61, Caption62, Caption63, Caption64, Caption65, Caption66, Caption67, Caption68})
    End Sub
End Class

Public Class Dialog2
    Inherits Form

    Friend Caption1 As New Label, Caption2 As New Label, Caption3 As New Label, Caption4 As New Label, Caption5 As New Label, Caption6 As New Label, Caption7 As New Label, Caption8 As New Label, Caption9 As New Label

    Public Sub New()
        Controls.AddRange(New Control() {Caption1, Caption2, Caption3, Caption4, Caption5, Caption6, Caption7, Caption8, Caption9})
    End Sub
End Class

Public Class Dialog3
    Inherits Form

    Friend Caption1 As New Label, Caption2 As New Label, Caption3 As New Label
    Friend Page1 As New DialogPage(9)
    Friend Page2 As New DialogPage(43)
    Friend Page3 As New DialogPage(5)

    Public Sub New()
        Controls.AddRange(New Control() {Caption1, Caption2, Caption3, Page1, Page2, Page3})
    End Sub
End Class

Public Class Dialog4
    Inherits Form

    Friend Caption1 As New Label, Caption2 As New Label, Caption3 As New Label
    Friend Page1 As New DialogPage(17)
    Friend Page2 As New DialogPage(45)
    Friend Page3 As New DialogPage(5)

    Public Sub New()
        Controls.AddRange(New Control() {Caption1, Caption2, Caption3, Page1, Page2, Page3})
    End Sub
End Class

Public Class Dialog5
    Inherits Form

    Friend Caption1 As New Label, Caption2 As New Label, Caption3 As New Label, Caption4 As New Label, Caption5 As New Label, Caption6 As New Label, Caption7 As New Label, Caption8 As New Label, Caption9 As New Label, Caption10 As New Label, Caption11 As New Label, Caption12 As New Label, Caption13 As New Label, Caption14 As New Label, Caption15 As New Label, Caption16 As New Label, Caption17 As New Label, Caption18 As New Label

    Public Sub New()
        Controls.AddRange(New Control() {Caption1, Caption2, Caption3, Caption4, Caption5, Caption6, Caption7, Caption8, Caption9, Caption10, Caption11, Caption12, Caption13, Caption14, Caption15, Caption16, Caption17, Caption18})
    End Sub
End Class

Public Class Dialog6
    Inherits Form

    Friend Caption1 As New Label

    Public Sub New()
        Controls.AddRange(New Control() {Caption1})
    End Sub
End Class

Public Class Dialog7
    Inherits Form

    Friend Caption1 As New Label, Caption2 As New Label, Caption3 As New Label, Caption4 As New Label, Caption5 As New Label, Caption6 As New Label, Caption7 As New Label

    Public Sub New()
        Controls.AddRange(New Control() {Caption1, Caption2, Caption3, Caption4, Caption5, Caption6, Caption7})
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

' A page of Dialog3 / Dialog4 with the captions the language switch sets on it.
Public Class DialogPage
    Inherits UserControl

    Friend Caption1 As New Label, Caption2 As New Label, Caption3 As New Label, Caption4 As New Label, Caption5 As New Label, Caption6 As New Label, Caption7 As New Label, Caption8 As New Label, Caption9 As New Label, Caption10 As New Label, Caption11 As New Label, Caption12 As New Label, Caption13 As New Label, Caption14 As New Label, Caption15 As New Label, Caption16 As New Label, Caption17 As New Label, Caption18 As New Label, Caption19 As New Label, Caption20 As New Label, Caption21 As New Label, Caption22 As New Label, Caption23 As New Label, Caption24 As New Label, Caption25 As New Label, Caption26 As New Label, Caption27 As New Label, Caption28 As New Label, Caption29 As New Label, Caption30 As New Label, Caption31 As New Label, Caption32 As New Label, Caption33 As New Label, Caption34 As New Label, Caption35 As New Label, Caption36 As New Label, Caption37 As New Label, Caption38 As New Label, Caption39 As New Label, Caption40 As New Label, Caption41 As New Label, Caption42 As New Label, Caption43 As New Label, Caption44 As New Label, Caption45 As New Label

    Public Sub New(captions As Integer)
        Controls.AddRange(New Control() {Caption1, Caption2, Caption3, Caption4, Caption5, Caption6, Caption7, Caption8, Caption9, Caption10, Caption11, Caption12, Caption13, Caption14, Caption15, Caption16, Caption17, Caption18, Caption19, Caption20, Caption21, Caption22, Caption23, Caption24, Caption25, Caption26, Caption27, Caption28, Caption29, Caption30, Caption31, Caption32, Caption33, Caption34, Caption35, Caption36, Caption37, Caption38, Caption39, Caption40, Caption41, Caption42, Caption43, Caption44, Caption45}.Take(captions).ToArray())
    End Sub
End Class
