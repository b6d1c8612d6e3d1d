' Part of Form1 that opens Form8 when einstellungen_button2 is clicked.
Imports System.Data.SqlServerCe
Imports System.Security.Permissions
Imports System.EventArgs

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '############################################################################################################
    Private Sub ShowBackupForm(ByVal sender As Object, ByVal e As EventArgs) Handles einstellungen_button2.Click
        ' My.Forms supplies the default Form8 instance, creating it if needed; Show is modeless,
        ' so Form1 stays usable meanwhile.
        My.Forms.Form8.Show()
    End Sub

End Class
