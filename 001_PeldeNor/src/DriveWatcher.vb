' Watches the drives of this machine: DriveReady is raised when a drive becomes ready, DriveRemoved
' when a ready drive goes away. It polls DriveInfo.GetDrives on a Windows Forms timer, so both
' events come on the UI thread.
Public Class DriveWatcher
    Public Event DriveReady(sender As Object, e As IO.DriveInfo)
    Public Event DriveRemoved(sender As Object, e As IO.DriveInfo)

    Private WithEvents pollTimer As New Timer With {.Interval = 1000}
    Private known As Dictionary(Of String, IO.DriveInfo) = ReadyDrives()

    Public Sub New()
        pollTimer.Start()
    End Sub

    Private Shared Function ReadyDrives() As Dictionary(Of String, IO.DriveInfo)
        Dim drives As New Dictionary(Of String, IO.DriveInfo)
        For Each drive As IO.DriveInfo In IO.DriveInfo.GetDrives()
            If drive.IsReady Then drives(drive.Name) = drive
        Next
        Return drives
    End Function

    Private Sub pollTimer_Tick(sender As Object, e As EventArgs) Handles pollTimer.Tick
        Dim now As Dictionary(Of String, IO.DriveInfo) = ReadyDrives()
        Dim before As Dictionary(Of String, IO.DriveInfo) = known
        known = now
        For Each name As String In before.Keys
            If Not now.ContainsKey(name) Then RaiseEvent DriveRemoved(Me, before(name))
        Next
        For Each name As String In now.Keys
            If Not before.ContainsKey(name) Then RaiseEvent DriveReady(Me, now(name))
        Next
    End Sub
End Class
