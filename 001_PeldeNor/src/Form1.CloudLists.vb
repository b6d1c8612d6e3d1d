' The file lists of the cloud backup routines: each routine fills the list box of its own target
' slot with the files of the current source folder and then walks that list box, so these
' UiCallback targets add to and clear that slot's list.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub AddDropboxFile(ByVal text As String)
        _dropboxListBox.Items.Add(text)
    End Sub

    Private Sub ClearDropboxFiles(ByVal text As String)
        _dropboxListBox.Items.Clear()
    End Sub

    Private Sub AddBackup2DropboxFile(ByVal text As String)
        _backup2DropboxListBox.Items.Add(text)
    End Sub

    Private Sub ClearBackup2DropboxFiles(ByVal text As String)
        _backup2DropboxListBox.Items.Clear()
    End Sub

    Private Sub AddCloudmeFile(ByVal text As String)
        _cloudmeListBox.Items.Add(text)
    End Sub

    Private Sub AddStratoFile(ByVal text As String)
        _stratoListBox.Items.Add(text)
    End Sub

    Private Sub ClearStratoFiles(ByVal text As String)
        _stratoListBox.Items.Clear()
    End Sub

    Private Sub AddBackup2StratoFile(ByVal text As String)
        _backup2StratoListBox.Items.Add(text)
    End Sub

    Private Sub AddEundeFile(ByVal text As String)
        _eundeListBox.Items.Add(text)
    End Sub

    Private Sub AddOwnFile(ByVal text As String)
        _ownListBox.Items.Add(text)
    End Sub

    Private Sub ClearOwnFiles(ByVal text As String)
        _ownListBox.Items.Clear()
    End Sub

    Private Sub AddBackup2OwnFile(ByVal text As String)
        _backup2OwnListBox.Items.Add(text)
    End Sub

    Private Sub ClearBackup2OwnFiles(ByVal text As String)
        _backup2OwnListBox.Items.Clear()
    End Sub

End Class
