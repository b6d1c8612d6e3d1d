''' <summary>
''' Lets the user build a list of distinct folder paths in FolderList and keeps Form6's Next button
''' in step with whether that list is empty. Adding goes through a folder dialog whose prompt
''' depends on the choice made in UserControl_Backup_newOrder. Deleting removes the selected entry,
''' and loading the control starts with an empty list.
''' </summary>
Public Class FolderSettingsControl

    Private Sub FolderSettingsControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        FolderList.Items.Clear()

    End Sub

    Private Sub IconBox_Click(sender As Object, e As EventArgs) Handles IconBox.Click
        Dim Path As String = String.Empty
        Dim fold As New FolderBrowserDialog

        ' When RadioButton1 is checked, the prompt asks for the restore folder agreed with
        ' support; otherwise it asks for a folder to back up.
        If UserControl_Backup_newOrder.RadioButton1.Checked = True Then
            fold.Description = "Bitte geben Sie hier den bereitgestellten Wiederherstellungsordner an den Sie mit dem Support besprochen hatten."
        Else
            fold.Description = "Bitte geben Sie hier ein Verzeichnis an welches gesichert werden soll."
        End If


        Dim result As DialogResult = fold.ShowDialog(Me)

        If result = Windows.Forms.DialogResult.OK Then
            Path = fold.SelectedPath
            ' The comparison is by exact string, so the same folder typed with different letter
            ' case would be added twice.
            If Not FolderList.Items.Contains(Path) Then
                FolderList.Items.Add(Path)
            End If


            If FolderList.Items.Count > 0 Then
                Form6.NextButton.Enabled = True
            End If
        End If
    End Sub

    Private Sub LöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteItem.Click

        Try
            ' If nothing is selected, SelectedItem is Nothing and ToString throws, which is caught
            ' below to leave quietly.
            If FolderList.SelectedItem.ToString = Nothing Then
                Exit Sub
            End If


        Catch ex As Exception
            Exit Sub
        End Try



        Try
            FolderList.Items.Remove(FolderList.SelectedItem.ToString)
            FolderList.Refresh()
            FolderList.Update()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        Try
            ' Removing the last entry disables Next again.
            If FolderList.Items.Count > 0 Then
                Form6.NextButton.Enabled = True
            Else
                Form6.NextButton.Enabled = False
            End If
        Catch ex As Exception
        End Try


    End Sub
End Class
