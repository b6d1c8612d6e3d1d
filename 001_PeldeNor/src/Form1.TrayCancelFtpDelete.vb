' Partial Form1 code that empties a remote FTP directory and handles the tray icon and its menu
' commands. PerformFtpBackup reads the connection settings from a local SQL CE table and opens an
' FTP session. It lists the target path recursively into the lvdirnames list view, then walks that
' list backwards, trying a file delete first and a directory delete second, and finally removes
' the root path. Status and log output reach the UI thread through Me.Invoke with UiCallback. The
' other handlers cancel the background workers, restore the window from the tray, or pass menu
' clicks on to the backup routines.
Imports System.IO
Imports System.Data.SqlServerCe
Imports Starksoft.Net.Ftp

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Verzeichnisse auf FTP löschen"
    ''' <summary>
    ''' Deletes pfad on the FTP server together with everything listed below it; nothing is uploaded
    ''' here.
    ''' </summary>
    Private Sub PerformFtpBackup(ByVal pfad As String)
        '--Ziel Verzeichnis leeren
        Dim cmd As SqlCeCommand
        Dim readda As SqlCeDataReader
        Me.Invoke(New UiCallback(AddressOf ShowStatusLine), "Lösche vorhandenes Verzeichnis: ")
        'Hole die Verbindungs Daten aus der Datenbank
        Dim ftpserver As String = String.Empty
        Dim ftphost As String = String.Empty
        Dim ftpuser As String = String.Empty
        Dim ftppass As String = String.Empty
        Dim ftpdir As String = String.Empty
        Dim ftpport As Integer = 21
        Dim onlineuser As String = String.Empty
        Dim conn As New SqlCeConnection("Data Source=" & datenbankpfad & ";Password=<database-password>")
        Dim AppLoggedPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        If Not AppLoggedPath.EndsWith("\") Then AppLoggedPath += "\"
        Dim Filepfad As String = AppLoggedPath & "Dateiliste.txt"
        'Hole die Verbindungs Daten aus der Datenbank
        ftpserver = String.Empty

        ' If the database read fails, the error is logged and no FTP connection is made.
        Try


            Dim xcmd As String = "Select * from ftpuploadsettings"
            conn.Open()
            cmd = New SqlCeCommand(xcmd, conn)
            cmd.ExecuteNonQuery()
            readda = cmd.ExecuteReader
            ' If the table has several rows, later non-null values overwrite earlier ones. If it
            ' has no rows, the host stays empty and the port stays 21.
            While readda.Read
                If Not IsDBNull(readda.Item("ftphost")) Then ftphost = readda.Item("ftphost")
                If Not IsDBNull(readda.Item("ftpuser")) Then ftpuser = readda.Item("ftpuser")
                If Not IsDBNull(readda.Item("ftppass")) Then ftppass = readda.Item("ftppass")
                If Not IsDBNull(readda.Item("ftpport")) Then ftpport = readda.Item("ftpport")
                If Not IsDBNull(readda.Item("onlineuser")) Then onlineuser = readda.Item("onlineuser")
                If Not IsDBNull(readda.Item("ftpverzeichnis")) Then ftpdir = readda.Item("ftpverzeichnis")
            End While
            readda.Close()
            conn.Close()
        Catch ex As Exception
            ' Returning here skips the FTP work entirely, and the Finally block still closes the
            ' reader and the connection.
            Me.Invoke(New UiCallback(AddressOf addlog), ex.Message & "")
            Return
        Finally
            ' readda is still Nothing when Open or ExecuteReader failed, so it is checked before
            ' Close.
            If readda IsNot Nothing Then readda.Close()
            conn.Close()
        End Try
        Dim zgefunden As Integer = 0
        Dim myftp As FtpClient
        myftp = New FtpClient(ftphost.ToString, ftpport)
        myftp.FileTransferType = TransferType.Binary
        myftp.DataTransferMode = TransferMode.Passive
        Try
        myftp.Open(ftpuser, ftppass)
        Dim dirList As New FtpItemCollection
        ' Each FtpItem's FullPath is appended to lvdirnames in listing order, and that list drives
        ' the deletion loop.
        dirList = myftp.GetDirListDeep(pfad)
        For Each item As FtpItem In dirList
            Me.Invoke(New UiCallback(AddressOf AddDirectoryEntry), item.FullPath)
            zgefunden += 1
        Next
        System.Windows.Forms.Application.DoEvents()

        ' The loop runs from the last entry to the first, so entries listed later are deleted
        ' before earlier ones. When children follow their parent directory in the deep listing,
        ' the directory is already empty by the time DeleteDirectory is tried on it.
        For i = lvdirnames.Items.Count - 1 To 0 Step -1
            System.Windows.Forms.Application.DoEvents()

            Try

                Me.Invoke(New UiCallback(AddressOf ShowCurrentPath), lvdirnames.Items(i).ToString)
                ' The entry's type is never checked. A failing DeleteFile is taken to mean the
                ' entry is a directory, and DeleteDirectory is tried next.
                myftp.DeleteFile(lvdirnames.Items(i).ToString)
                Me.Invoke(New UiCallback(AddressOf addlog), vbTab & lvdirnames.Items(i).ToString & " gelöscht")


            Catch ex As Exception
                Me.Invoke(New UiCallback(AddressOf addlog), ex.Message & "")

                Try
                    Me.Invoke(New UiCallback(AddressOf ShowCurrentPath), lvdirnames.Items(i).ToString)
                    myftp.DeleteDirectory(lvdirnames.Items(i).ToString)
                    Me.Invoke(New UiCallback(AddressOf addlog), vbTab & vbTab & lvdirnames.Items(i).ToString & " gelöscht")
                Catch ex2 As Exception

                    Me.Invoke(New UiCallback(AddressOf addlog), ex2.Message & "")
                End Try


                Me.Invoke(New UiCallback(AddressOf addlog), ex.Message & "")

            End Try

        Next
        Try
            Me.Invoke(New UiCallback(AddressOf ShowCurrentPath), pfad.ToString)
            Application.DoEvents()
            ' The root is removed last. If anything under it survived the loop, this fails and the
            ' error is only logged.
            myftp.DeleteDirectory(pfad)
            Me.Invoke(New UiCallback(AddressOf ShowCurrentPath), pfad.ToString)
            Me.Invoke(New UiCallback(AddressOf addlog), vbTab & vbTab & pfad & " gelöscht")

        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf addlog), "" & ex.Message & "")

        End Try
        Finally
            ' Close runs on every exit from the FTP block, including when Open throws.
            myftp.Close()
        End Try
    End Sub
#End Region

#Region "CountChar"
    ''' <summary>
    ''' Counts matches by cutting the string just after each hit until none remain. For example,
    ''' "a\b\c" with "\" becomes "b\c", then "c", giving 2. An empty string gives 0.
    ''' </summary>
    Private Function CountOccurrences(ByVal s As String, ByVal c As Char) As Integer
        Dim lCount As Integer = 0
        While s.IndexOf(c) > -1
            lCount += 1
            s = s.Substring(s.IndexOf(c) + 1)
        End While
        CountOccurrences = lCount
    End Function
#End Region

    ''' <summary>
    ''' One handler serves five controls. CancelAsync only requests a stop, so each worker must
    ''' check CancellationPending, and each must allow cancellation or the call throws.
    ''' </summary>
    Private Sub CancelBackgroundWorkers(ByVal sender As Object, ByVal e As System.EventArgs) Handles _cancelBackupMenuItem.Click, _action2Button.Click, Button1.Click, abbrechen_button.Click, backupAbbrechBtn.Click
        lblStatus.Text = "Beende..."
        _worker1.CancelAsync()
        bwFTPBackup.CancelAsync()
        _localWorker.CancelAsync()
        _backup3Worker.CancelAsync()
        _worker4.CancelAsync()
        _worker6.CancelAsync()
        _worker7.CancelAsync()
        _worker8.CancelAsync()
        _worker9.CancelAsync()
        _worker10.CancelAsync()
        _worker11.CancelAsync()
        ' Pumps pending messages so the "Beende..." label repaints before the handler returns.
        Application.DoEvents()
    End Sub

    Private Sub TrayIconMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _trayIcon.MouseDown

    End Sub

#Region "NotifyDoppelklick"
    Private Sub RestoreWindowFromTray(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _trayIcon.MouseDoubleClick
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Me.ShowInTaskbar = True

        End If

        ' Covers a window that was hidden from the taskbar without being minimized.
        If Me.ShowInTaskbar = False Then Me.ShowInTaskbar = True

    End Sub
#End Region

    Private Sub OpenSettingsForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles _traySettingsMenuItem.Click
        Form2.Show()
    End Sub

#Region "Close_notifyIcon"
    Private Sub OnContextMenuOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

    End Sub
#End Region

    Private Sub ExitApplication(ByVal sender As Object, ByVal e As System.EventArgs) Handles _exitMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub InvokeTrayIconHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles _watchMenuItem.Click
        ' These menu handlers pass Nothing as sender and e, so the called routines must not depend
        ' on those arguments.
        Me.StartBackup(Nothing, Nothing)
    End Sub

    Private Sub RunBackupNow(ByVal sender As Object, ByVal e As System.EventArgs) Handles _fullBackupMenuItem.Click
        StartBackup2(Nothing, Nothing)
    End Sub

    Private Sub TriggerBackupCycle(ByVal sender As Object, ByVal e As System.EventArgs) Handles _incrementalBackupMenuItem.Click
        BackupButton_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The text argument is ignored, and the label always gets the same message.
    ''' </summary>
    Private Sub ResetStatusText(ByVal text As String)
        lblStatus.Text = "Beende..."
    End Sub

    Private Sub ShowFromTray(ByVal sender As Object, ByVal e As System.EventArgs) Handles _showMenuItem.Click
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Me.ShowInTaskbar = True

        End If
        ' Unlike the double-click handler, this also makes a hidden form visible again.
        Me.Visible = True
    End Sub
End Class
