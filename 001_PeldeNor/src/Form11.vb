''' <summary>
''' Window whose link label starts a process with a help FAQ address as its file name.
''' </summary>
Public Class Form11

    Private Sub WebsiteLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WebsiteLinkLabel.LinkClicked

        Using oProcess As New Process()
            oProcess.StartInfo.FileName = "https://backup-help.example/FAQ.php"
            oProcess.Start()
        End Using

    End Sub
End Class
