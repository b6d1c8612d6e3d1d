' Shows a balloon tip at a tray icon.
Public NotInheritable Class BalloonNotifier
    Public Enum BalloonIcon
        None = ToolTipIcon.None
    End Enum

    Private Sub New()
    End Sub

    Public Shared Sub ShowBalloon(trayIcon As NotifyIcon, title As String, text As String, icon As BalloonIcon, timeout As Integer)
        trayIcon.ShowBalloonTip(timeout, title, text, CType(icon, ToolTipIcon))
    End Sub
End Class
