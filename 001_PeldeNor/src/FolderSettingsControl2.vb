''' <summary>
''' Lets the user pick folders into FolderList and keeps Form7's Next button enabled only while that
''' list has entries. Browsing adds the chosen path once, skipping duplicates, with a prompt chosen
''' by PrüfeLogin's radio button; deleting removes the selected entry and re-evaluates Next.
''' </summary>
Public Class FolderSettingsControl2
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Me.FolderList.Items.Clear()
    End Sub

    Private Sub BrowseImage_Click(sender As Object, e As EventArgs) Handles BrowseImage.Click

        Dim dir As String = String.Empty
        Dim fb As New FolderBrowserDialog
        If PrüfeLogin.Be_RadioButton2.Checked Then
            fb.Description = "Bitte wählen Sie ein Unterverzeichnis der Firma privero !"
        Else
            fb.Description = "Bitte wählen Sie den Benutzerordner meine Dateien !"
        End If

        Dim DirectoryIsSelected As DialogResult = fb.ShowDialog(Me)

        If DirectoryIsSelected = Windows.Forms.DialogResult.OK Then

            dir = fb.SelectedPath

            If (Not FolderList.Items.Contains(dir)) Then
                FolderList.Items.Add(dir)
            End If

            ' A folder was just added or was already listed, so the count is at least one here and
            ' Next is always enabled; only deleting can disable it.
            If (FolderList.Items.Count > 0) Then
                Form7.NextButton.Enabled = True
            End If

        End If

    End Sub

    Private Sub DeleteMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteMenuItem.Click

        Try
            ' With nothing selected, SelectedItem is Nothing, so ToString throws and the catch
            ' leaves the list and button untouched.
            If Me.FolderList.SelectedItem.ToString = Nothing Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            Me.FolderList.Items.Remove(Me.FolderList.SelectedItem.ToString)
            Me.FolderList.Refresh()
            Me.FolderList.Update()
        Catch ex As Exception

        End Try

        Try
            ' Form7's Next button is disabled once the last folder is removed.
            If (Me.FolderList.Items.Count > 0) Then
                Form7.NextButton.Enabled = True
            Else
                Form7.NextButton.Enabled = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub FolderSettingsControl2_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

End Class
