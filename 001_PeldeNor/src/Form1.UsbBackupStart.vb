' Starts the backup on a background worker when the start button is clicked, keeping the form
' responsive.
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents BackupWorker2 As BackgroundWorker

#Region " Backup "

    '#### start the backup in the background
    Private Sub StartBackupClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _startButton.Click

        ' RunWorkerAsync throws InvalidOperationException if this worker is still busy, so
        ' clicking again mid-backup fails.
        _backup3Worker.RunWorkerAsync()

    End Sub

#End Region

End Class
