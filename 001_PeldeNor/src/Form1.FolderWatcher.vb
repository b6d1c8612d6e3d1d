' Records file system events from FileWatcher and _mediaWatcher as status values in OrdnerTab rows
' of the SQL Server Compact database at datenbankpfad, matching rows by the event's full path. The
' BackupDocuments, BackupLogs and BackupFiles flags choose which status columns are marked.
' StopBackup cancels three background workers and writes a start-time text file. It then switches
' watcher on and waits in DoEvents loops on progress label texts that other code changes, starting
' bwFTPBackup between those waits before restarting the timers. Menu handlers add folders to
' OrdnerBackupTab and FileWatcher, or remove them, and the closing handler writes check box states
' into Konfig2.
Imports System.Data.SqlServerCe
Imports System.IO
Imports Starksoft.Net.Ftp
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Ionic.Zip
Imports System.Math
Imports ProgressControls
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Monitoring"

#Region "File Changed"

    ''' <summary>
    ''' Marks the OrdnerTab row whose Ordner equals the event's full path as 'ChangedTemp' in the
    ''' column of each enabled backup kind, then records how many kinds were marked. One connection,
    ''' opened here, serves all four updates. A failing update is logged to LogAusgabe and the
    ''' remaining ones still run. A path with no matching row updates nothing and raises no error.
    ''' </summary>
    Private Sub BackupChangedFiles(sender As Object, e As System.IO.FileSystemEventArgs) Handles FileWatcher.Changed, _mediaWatcher.Changed

        Dim z As Integer = 0

        Dim akteBEnde As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";")
        akteBEnde.Open()

        If BackupDocuments = True Then

            ' z counts the enabled kinds, so it ends between 0 and 3 and decides below whether
            ' AktionAll and Zaehler are written.
            z = z + 1

            Try

                Dim qu As String = "Update OrdnerTab Set AktionDirectory='ChangedTemp' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

                Me.LogAusgabe.AppendText(ex.Message)

            End Try

        End If

        If BackupLogs = True Then

            z = z + 1

            Try

                Dim qu As String = "Update OrdnerTab Set AktionLog='ChangedTemp' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

                Me.LogAusgabe.AppendText(ex.Message)

            End Try

        End If

        If BackupFiles = True Then

            z = z + 1

            Try

                Dim qu As String = "Update OrdnerTab Set AktionFilter='ChangedTemp' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

                Me.LogAusgabe.AppendText(ex.Message)

            End Try

        End If

        ' Written only when at least one kind was marked. Example: with BackupDocuments and
        ' BackupFiles on and BackupLogs off, z = 2, so AktionAll becomes 'ChangedTemp' and Zaehler
        ' '2'. Errors here are discarded without a log entry.
        If z > 0 Then

            Try

                Dim qu As String = "Update OrdnerTab Set AktionAll='ChangedTemp',Zaehler='" & z & "' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

            End Try

        End If

        akteBEnde.Close()
        ' Lets queued window messages run before the handler returns, so the form keeps repainting
        ' while events are handled.
        Application.DoEvents()

    End Sub

#End Region

#Region "Create"

    ''' <summary>
    ''' Created events change no database row; the handler only lets queued window messages run.
    ''' </summary>
    Private Sub ProcessPendingEvents(sender As Object, e As System.IO.FileSystemEventArgs) Handles FileWatcher.Created, _mediaWatcher.Created

        Application.DoEvents()

    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Same per-kind marking as for changes, with 'Deleted'. Here each update opens and closes the
    ''' connection itself, and no AktionAll or Zaehler is written. On failure the message is logged
    ''' and the connection closed, so the next kind can open it again.
    ''' </summary>
    Private Sub LogFileRemovals(sender As Object, e As System.IO.FileSystemEventArgs) Handles FileWatcher.Deleted, _mediaWatcher.Deleted

        Dim akteBEnde As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";")

        If BackupDocuments = True Then

            Try

                akteBEnde.Open()

                Dim qu As String = "Update OrdnerTab Set AktionDirectory='Deleted' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()
                akteBEnde.Close()

            Catch ex As Exception

                Me.LogAusgabe.AppendText(ex.Message)
                akteBEnde.Close()

            End Try

        End If

        If BackupLogs = True Then

            Try

                akteBEnde.Open()

                Dim qu As String = "Update OrdnerTab Set AktionLog='Deleted' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()
                akteBEnde.Close()

            Catch ex As Exception

                Me.LogAusgabe.AppendText(ex.Message)
                akteBEnde.Close()

            End Try

        End If


        If BackupFiles = True Then

            Try

                akteBEnde.Open()

                Dim qu As String = "Update OrdnerTab Set AktionFilter='Deleted' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()
                akteBEnde.Close()

            Catch ex As Exception

                Me.LogAusgabe.AppendText(ex.Message)
                akteBEnde.Close()

            End Try

        End If

        Application.DoEvents()

    End Sub

#End Region

#Region "Rename"

    ''' <summary>
    ''' Same flow as BackupChangedFiles with 'Renamed'. For a rename, FullPath is the new path, so
    ''' only a row already holding the new name is matched.
    ''' </summary>
    Private Sub BackupExistingFile(sender As Object, e As System.IO.FileSystemEventArgs) Handles FileWatcher.Renamed, _mediaWatcher.Renamed

        If System.IO.File.Exists(e.FullPath) = True Then

        End If


        Dim z As Integer = 0

        Dim akteBEnde As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";")
        akteBEnde.Open()

        If BackupDocuments = True Then

            z = z + 1

            Try

                Dim qu As String = "Update OrdnerTab Set AktionDirectory='Renamed' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

                Me.LogAusgabe.AppendText(ex.Message)

            End Try

        End If


        If BackupLogs = True Then

            z = z + 1

            Try

                Dim qu As String = "Update OrdnerTab Set AktionLog='Renamed' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

                Me.LogAusgabe.AppendText(ex.Message)

            End Try

        End If

        If BackupFiles = True Then

            z = z + 1

            Try

                Dim qu As String = "Update OrdnerTab Set AktionFilter='Renamed' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

                Me.LogAusgabe.AppendText(ex.Message)

            End Try

        End If

        ' Example: with all three kinds on, z = 3, so AktionAll becomes 'Renamed' and Zaehler '3'.
        If z > 0 Then

            Try

                Dim qu As String = "Update OrdnerTab Set AktionAll='Renamed',Zaehler='" & z & "' where Ordner=@Ordner"
                Dim cmd As New SqlCeCommand(qu, akteBEnde)
                cmd.Parameters.AddWithValue("@Ordner", e.FullPath)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

            End Try

        End If

        akteBEnde.Close()
        Application.DoEvents()

    End Sub

#End Region

#End Region

#Region "Backup beenden"

    ''' <summary>
    ''' Runs the whole stop-and-upload sequence only while watcher is not raising events. The
    ''' sequence turns watcher on midway and off only at its end. Because the DoEvents loops let
    ''' clicks through, a second click during a run falls into the empty branch and does nothing.
    ''' </summary>
    Private Sub StopBackup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupBeenden.Click

        Me.LogAusgabe.AppendText("Backup abgeschlossen" + ControlChars.NewLine)

        If watcher.EnableRaisingEvents = True Then

        Else

            Me.LogAusgabe.AppendText("Backup abgeschlossen7" + ControlChars.NewLine)
            ' Both timers stay off for the whole sequence and are switched back on at its end.
            Me._extraCheckTimer.Enabled = False

            Dim akteBEnde As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";")

            Me._dbBackupTimer.Stop()

            Application.DoEvents()

            Me.aktoy.Text = "Waiting..."
            Me._backup2OwnProgress.Text = "Waiting..."
            Me._backup2Various2Progress.Text = "Waiting..."

            ' CancelAsync only sets a cancellation request; each worker stops when it sees that
            ' request. This is why the loop below polls IsBusy instead of assuming the workers
            ' have ended.
            Me.Backup_VerschlüsselnBW.CancelAsync()
            Me.FS_verschlüsseln.CancelAsync()
            Me.FStoME_BW.CancelAsync()

            Me.FTPUploadBytesErstregler.Text = "Waiting..."

            ' Leaves only once none of the three workers is busy any longer. DoEvents keeps the
            ' window painting while it spins.
            Do

                If Me.Backup_VerschlüsselnBW.IsBusy = False And Me.FS_verschlüsseln.IsBusy = False And Me.FStoME_BW.IsBusy = False Then

                    Exit Do

                End If

                Application.DoEvents()

            Loop

            ' The text is read as a number and 1000 is added, so "250" becomes "1250".
            Me.BreiteOni.Text = Me.BreiteOni.Text + 1000

            Application.DoEvents()

            ' Invoke called on the UI thread runs the callback at once, so these label updates are
            ' done before the next step.
            Me.Invoke(New UiCallback(AddressOf Me.ftatigkeit), New Object() {"Waiting..."})
            Me.Invoke(New UiCallback(AddressOf Me.ftatigkeit2), New Object() {"Waiting..."})

            Application.DoEvents()

            Me.Invoke(New UiCallback(AddressOf Me.SetStatusText), New Object() {""})

            ' The trailing backslash guard lets both names below be built by plain concatenation.
            ' The start-time file is overwritten on each run with the current time.
            Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            If Not path.EndsWith("\") Then path += "\"
            Dim filename As String = path + "WelleRia-Backup-Starttime.txt"
            Try
                Dim sw As New StreamWriter(filename, False)
                sw.WriteLine(System.DateTime.Now)
                sw.Close()
            Catch exc As Exception
                MsgBox(exc.Message)
            End Try

            ' From here watcher reports changes in the Backup subfolder of the common application
            ' data folder while the upload sequence runs.
            Me.watcher.Path = path + "Backup\"
            Me.watcher.EnableRaisingEvents = True

            ' Nothing in this method changes this text. The loop ends only when other code sets
            ' _backup2EundeProgress to something other than "Waiting...".
            Do

                If Me._backup2EundeProgress.Text <> "Waiting..." Then

                    Exit Do

                End If

                Application.DoEvents()

            Loop

            Me.LogAusgabe.AppendText("Backup abgeschlossen5_" & Me._backup2EundeProgress.Text & "_" + ControlChars.NewLine)

            Me.Invoke(New UiCallback(AddressOf Me.SetStatusText), New Object() {"Backup"})

            ' RunWorkerAsync throws when bwFTPBackup is still busy; the empty Catch lets the
            ' sequence continue while the earlier run keeps going.
            Try
                Me.bwFTPBackup.RunWorkerAsync()
            Catch ex As Exception

            End Try

            ' Resetting the label makes the wait above block again on the next run, until other
            ' code changes the text.
            Me._backup2EundeProgress.Text = "Waiting..."

            Me.Invoke(New UiCallback(AddressOf Me.SetStatusText), New Object() {"Waiting..."})

            ' Waits for _backup2StratoProgress to return to "Waiting..." before the watcher is
            ' switched off and the timers restart.
            Do

                If Me._backup2StratoProgress.Text = "Waiting..." Then

                    Exit Do

                End If

                Application.DoEvents()

            Loop

            ' Once the watcher is off, the next click can run the sequence again.
            Me.watcher.EnableRaisingEvents = False

            Application.DoEvents()

            Me._backup2OwnProgress.Text = "Waiting..."
            Me._backup2Various2Progress.Text = "Waiting..."

            Application.DoEvents()

            Me._dbBackupTimer.Enabled = True
            Me._extraCheckTimer.Enabled = True

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Returns the items in first-seen order with repeats dropped, using List.Contains and so the
    ''' type's default equality. Each item scans the list built so far, giving quadratic time.
    ''' Example: {3, 1, 3, 2, 1} gives {3, 1, 2}; an empty array gives an empty array.
    ''' </summary>
    Private Function DistinctArray(Of T)(ByVal Dub As T()) As T()

        Dim x As New List(Of T)

        For Each z As T In Dub

            If Not x.Contains(z) Then

                x.Add(z)

            End If

        Next

        Return x.ToArray()

    End Function

    ''' <summary>
    ''' A cancelled dialog changes nothing. Database errors on Open go to a message box, and errors
    ''' on the insert go to the log. In both cases the folder is still passed to FileWatcher.AddWatchPath and
    ''' added to the list.
    ''' </summary>
    Private Sub AddBackupFolder(sender As System.Object, e As System.EventArgs) Handles _addMenuItem.Click

        Dim OrdnerDirDialog As FolderBrowserDialog
        Dim result As DialogResult
        Dim ordnerDirectory As String = String.Empty

        OrdnerDirDialog = New FolderBrowserDialog()

        ' BackupArt changes only the dialog caption; the chosen folder goes into OrdnerBackupTab
        ' either way.
        If Me.BackupArt.Checked = True Then

            OrdnerDirDialog.Description = "Backup directory selection"

        Else

            OrdnerDirDialog.Description = "Logfile directory selection"

        End If

        result = OrdnerDirDialog.ShowDialog(Me)

        If result = Windows.Forms.DialogResult.OK Then

            ordnerDirectory = OrdnerDirDialog.SelectedPath

            Try

                Dim akteBEnde As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";")
                akteBEnde.Open()

                Try

                    Dim qu As String = "Insert into OrdnerBackupTab (Ordner) VALUES(@Ordner)"
                    Dim cmd As New SqlCeCommand(qu, akteBEnde)
                    cmd.Parameters.AddWithValue("@Ordner", ordnerDirectory)
                    cmd.ExecuteNonQuery()
                    akteBEnde.Close()

                Catch ex As Exception

                    Me.LogAusgabe.AppendText(ex.Message)
                    akteBEnde.Close()

                End Try

            Catch ex As Exception

                MsgBox(ex.Message)

            End Try


            Me.FileWatcher.AddWatchPath(ordnerDirectory)

            Me._sourceListBox.Items.Add(ordnerDirectory)
            Application.DoEvents()

        End If

    End Sub

    Private Sub DeleteSelectedFolder(sender As System.Object, e As System.EventArgs) Handles _deleteMenuItem.Click

        Dim selectedOrdner As String

        ' With nothing selected, SelectedItem is Nothing, so ToString throws and the Catch leaves
        ' the handler before anything is changed.
        Try

            If Me._sourceListBox.SelectedItem.ToString = String.Empty Then

            End If

        Catch ex As Exception

            Return

        End Try


        ' The delete runs only when ServerCE has text; otherwise the user is asked to select a
        ' folder.
        If Me.ServerCE.Text = "" Then

            If Me.BackupArt.Checked = True Then

                MsgBox("Select a folder to be deleted")

            Else

                MsgBox("Select a folder to be deleted")

            End If

        Else

            ' The path is kept here because the reload below clears the items and, with them, the
            ' selection.
            selectedOrdner = Me._sourceListBox.SelectedItem.ToString

            Try

                Dim akteBEnde As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";")
                Dim backupTabPath As String
                Dim LogPath As String = String.Empty

                akteBEnde.Open()

                LogPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

                If Not LogPath.EndsWith("\") Then LogPath += "\"

                backupTabPath = LogPath + "BackupTab.txt"

                Try

                    ' Removes every row whose Ordner equals the selected path. A failure is only
                    ' logged, and the handler still goes on to reload the list.
                    Dim qu As String = "Delete from OrdnerBackupTab where Ordner=@Ordner"
                    Dim cmd As New SqlCeCommand(qu, akteBEnde)
                    cmd.Parameters.AddWithValue("@Ordner", selectedOrdner)
                    cmd.ExecuteNonQuery()
                    akteBEnde.Close()

                Catch ex As Exception

                    Me.LogAusgabe.AppendText(ex.Message)

                End Try


            Catch ex As Exception

                MsgBox(ex.Message)
                Return

            End Try

            Try

                ' The list is rebuilt from OrdnerBackupTab so that it mirrors the table after the
                ' delete. If the reload fails, the list stays empty and FileWatcher.RemoveWatchPath is not called.
                Me._sourceListBox.Items.Clear()

                Dim ordnerBEnde As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";")
                Dim qu As String = "SELECT Ordner FROM OrdnerBackupTab"
                Dim reader As SqlCeDataReader

                ordnerBEnde.Open()
                Dim cmd As New SqlCeCommand(qu, ordnerBEnde)
                cmd.ExecuteNonQuery()
                reader = cmd.ExecuteReader

                While reader.Read

                    Me._sourceListBox.Items.Add(reader("Ordner"))

                End While

                reader.Close()
                ordnerBEnde.Close()

            Catch ex As Exception

                MsgBox(ex.Message)
                Return

            End Try

            ' Reached only after the reload succeeded, since both earlier Catch blocks that show a
            ' message box return before this point.
            Me.FileWatcher.RemoveWatchPath(selectedOrdner)
            Application.DoEvents()

        End If

    End Sub

    ''' <summary>
    ''' Writes five check box states into Konfig2 as the form closes, one statement per setting over
    ''' a single connection.
    ''' </summary>
    Private Sub SaveSettingsOnClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Me.MaschieneNotyIcon.Text = "WelleRia Backup"
        Me.MaschieneNotyIcon.Visible = False

        Dim abrcon As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";")
        Dim einfügen As SqlCeCommand
        Dim qu As String = String.Empty

        abrcon.Open()

        Try

            ' Concatenating a Boolean yields "True" or "False", so the column holds that text. The
            ' statement has no WHERE clause and sets every row of Konfig2. Each setting has its
            ' own Try, so a failed update shows a message and the rest are still written.
            qu = "Update Konfig2 Set Backup='" & Me.BackupNeuAutom.Checked & "'"
            einfügen = New SqlCeCommand(qu, abrcon)
            einfügen.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        Try

            qu = "Update Konfig2 Set Comp='" & Me.DateiNeukomprimieren.Checked & "'"
            einfügen = New SqlCeCommand(qu, abrcon)
            einfügen.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        Try

            qu = "Update Konfig2 Set Enc='" & Me.encbutton.Checked & "'"
            einfügen = New SqlCeCommand(qu, abrcon)
            einfügen.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        Try

            qu = "Update Konfig2 Set Transfer='" & Me._cloudmeCheckBox.Checked & "'"
            einfügen = New SqlCeCommand(qu, abrcon)
            einfügen.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        Try

            qu = "Update Konfig2 Set CloudT='" & Me._tonlineCheckBox.Checked & "'"
            einfügen = New SqlCeCommand(qu, abrcon)
            einfügen.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        abrcon.Close()

        Application.DoEvents()

    End Sub

End Class
