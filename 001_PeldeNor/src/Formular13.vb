' The window that Form2's OpenOptions shows. Form2 uses nothing of it but Show, and no existing
' window is known to be it, so it is the plainest form.
Public Class Formular13
    Inherits System.Windows.Forms.Form
End Class
