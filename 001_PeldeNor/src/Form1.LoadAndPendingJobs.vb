' Loads the saved backup options when the form opens, and later starts the backup workers that are
' marked as pending. The load handler writes a small file under the common application data folder
' and shows the tray icon. It then reads the source list and the option flags from a SQL Server
' Compact database, opening and closing one connection once for each query. Finally it may hide
' the ad controls, start _backup2Timer or click Button15. The tick handler compares label and tab
' texts with one marker string from StringResolver and starts the worker paired with each match.
Imports System.Data.SqlServerCe
Imports System.IO
Imports Microsoft.Win32
Imports System.Threading
Partial Public Class Form1
    Inherits Form

    Private Sub LoadBackupSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Appends the separator string only when the folder path does not already end with it, so
        ' the file name added next is joined without a doubled or missing separator.
        Dim appdata As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If appdata.EndsWith(StringResolver.ResolveString(-896954364)) = False Then appdata = appdata + StringResolver.ResolveString(-896954364)
        Dim outfile As String = appdata + StringResolver.ResolveString(-896957768)
        Dim appldir As String = AppDomain.CurrentDomain.BaseDirectory
        If appldir.EndsWith(StringResolver.ResolveString(-896954364)) = False Then appldir = appldir + StringResolver.ResolveString(-896954364)
        ' Passing False overwrites the file, so it always holds a single line: the application
        ' directory plus a fixed suffix.
        Dim swv As New StreamWriter(outfile, False)
        swv.WriteLine(appldir + StringResolver.ResolveString(-896947964))
        swv.Close()
        ' Lets the form handle pending window messages before the slower database reads below.
        Application.DoEvents()
        _trayIcon.Text = StringResolver.ResolveString(-896950051)
        _trayIcon.Visible = True
        ' These fields copy the check boxes as they stand before the saved options are read below.
        ' Setting Checked later in this handler sets them again through the boxes' CheckedChanged handlers.
        If _localCheckBox.Checked Then BackupFiles = True Else BackupFiles = False
        If _ftpCheckBox.Checked Then BackupLogs = True Else BackupLogs = False
        If _dropboxCheckBox.Checked Then BackupDocuments = True Else BackupDocuments = False
        If _cloudmeCheckBox.Checked Then CloudmeEnabled = True Else CloudmeEnabled = False
        If _tonlineCheckBox.Checked Then CheckTimestamps = True Else CheckTimestamps = False
        If _stratoCheckBox.Checked Then IsOptionChecked = True Else IsOptionChecked = False
        If _eundeCheckBox.Checked Then ceue = True Else ceue = False
        If _various1CheckBox.Checked Then OptionEightChecked = True Else OptionEightChecked = False
        If _various2CheckBox.Checked Then OptionNineChecked = True Else OptionNineChecked = False
        If _ownCheckBox.Checked Then EnableImportIndex = True Else EnableImportIndex = False
        Dim kbve As New SqlCeConnection
        ' Both connections use the same connection string, built from a fixed prefix,
        ' datenbankpfad and a fixed suffix; only sqlConnection1 is opened below.
        Dim sqlConnection2 As New SqlCeConnection(StringResolver.ResolveString(-896954356) + datenbankpfad + StringResolver.ResolveString(-896956456))
        Dim sqlConnection1 As New SqlCeConnection(StringResolver.ResolveString(-896954356) + datenbankpfad + StringResolver.ResolveString(-896956456))
        Dim v As Integer = 0
        'LISTBOX
        Dim sz As SqlCeCommand
        Dim rd As SqlCeDataReader
        Try
            ' The list is cleared first, so a failed read leaves it empty rather than holding
            ' stale entries.
            _sourceListBox.Items.Clear()
            sqlConnection1.Open()
            Dim ddd As String = StringResolver.ResolveString(-896956097)
            sz = New SqlCeCommand(ddd, sqlConnection1)
            sz.ExecuteNonQuery()
            rd = sz.ExecuteReader
            ' Each row adds the value of one named column as a list item, in the order the reader
            ' returns the rows.
            Do While rd.Read
                _sourceListBox.Items.Add(rd.Item(StringResolver.ResolveString(-896933764)))
            Loop
            rd.Close()
            ' Every block below opens sqlConnection1 again, so each block must close it once it
            ' has read its data.
            sqlConnection1.Close()
        Catch ertp As Exception
            If rd IsNot Nothing Then rd.Close()
            sqlConnection1.Close()
            ' On a failed list read the handler blocks the UI thread for five seconds and then
            ' goes on to the next query.
            System.Threading.Thread.Sleep(5000)
            v = v + 1
        End Try
        Dim autorun As Boolean = False
        Dim els As Boolean = False
        Dim dtaon As Boolean = False
        'DB AUTORUN
        Try
            sqlConnection1.Open()
            Dim ddd As String = StringResolver.ResolveString(-896957758)
            sz = New SqlCeCommand(ddd, sqlConnection1)
            sz.ExecuteNonQuery()
            rd = sz.ExecuteReader
            ' When several rows are returned, each non-null value overwrites the last, so the
            ' final row decides dtaon; a null leaves it False.
            Do While rd.Read
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926663))) = False Then
                    dtaon = rd.Item(StringResolver.ResolveString(-896926663))
                End If
            Loop
            rd.Close()
            sqlConnection1.Close()
        Catch err As Exception
            MsgBox(err.Message)
        End Try
        Dim iphone As Integer = 0
        'DB
        Try
            sqlConnection1.Open()
            ' This query reads the same column name as the block above, but its value goes into
            ' autorun instead of dtaon.
            Dim qs As String = StringResolver.ResolveString(-896957727)
            sz = New SqlCeCommand(qs, sqlConnection1)
            sz.ExecuteNonQuery()
            rd = sz.ExecuteReader
            Do While rd.Read
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926663))) = False Then
                    autorun = rd.Item(StringResolver.ResolveString(-896926663))
                End If
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926679))) = False Then
                    ' Assigning Checked raises the box's CheckedChanged handler, which updates the
                    ' matching flag that was copied from the box earlier in this handler.
                    _ftpCheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926679))
                End If
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926625))) = False Then
                    _localCheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926625))
                End If

                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926653))) = False Then
                    _dropboxCheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926653))
                End If
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926323))) = False Then
                    _cloudmeCheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926323))
                End If
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926275))) = False Then
                    _tonlineCheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926275))
                End If
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926291))) = False Then
                    _stratoCheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926291))
                End If
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926254))) = False Then
                    _eundeCheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926254))
                End If
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926272))) = False Then
                    _various1CheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926272))
                End If
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926210))) = False Then
                    _various2CheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926210))
                End If

                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926444))) = False Then
                    _ownCheckBox.Checked = rd.Item(StringResolver.ResolveString(-896926444))
                End If
                If IsDBNull(rd.Item(StringResolver.ResolveString(-896926460))) = False Then
                    ' iphone keeps 0 unless a row holds a non-null value; only the value 1 hides
                    ' the ad controls below.
                    iphone = rd.Item(StringResolver.ResolveString(-896926460))
                End If
            Loop
            rd.Close()
            sqlConnection1.Close()
        Catch err As Exception
            MsgBox(err.Message)
        End Try
        ' This is the same marker string that StartPendingWorkers compares label texts with.
        LogToDatabase(StringResolver.ResolveString(-896950122))
        Application.DoEvents()
        If iphone = 1 Then
            _adTimer.Enabled = False
            _stratoLogoPictureBox.Visible = False
            _adLabel.Visible = False
            _donateMenuItem.Visible = False
        End If
        ' The timer is started only when the first options query returned True; otherwise it keeps
        ' its designer state.
        If dtaon = True Then
            _backup2Timer.Enabled = True
            _backup2Timer.Start()
        End If
        ' Runs last, after every check box has been set from the database, so the button's Click
        ' handler sees the loaded options.
        If autorun = True Then
            Button15.PerformClick()
        End If
    End Sub

    Private Sub ExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles beenden_button2.Click
        ' Closes all forms and ends the message loops; pending workers are not awaited here.
        Application.Exit()
    End Sub

    Private Sub StartPendingWorkers(ByVal sender As Object, ByVal e As System.EventArgs) Handles _extraCheckTimer.Tick
        ' Each label or tab whose text equals the marker starts its own worker, so several workers
        ' can start in one tick; the checks do not depend on one another.
        If _backup2StratoProgress.Text = StringResolver.ResolveString(-896950122) Then
            Try
                ' RunWorkerAsync throws when the worker is already busy; the empty Catch ignores
                ' that, so a still-running backup is not restarted and the marker is tried again
                ' on the next tick.
                _localWorker.RunWorkerAsync()
            Catch ex As Exception

            End Try
        End If
        ' The marker on _ownProgress starts _ftpWorker and then marks _backup2Various2Progress;
        ' the label that is checked and the label that is set differ in each of the blocks below.
        If _ownProgress.Text = StringResolver.ResolveString(-896950122) Then
            Try
                _ftpWorker.RunWorkerAsync()
            Catch ex As Exception

            End Try
            ' This label is set even when the start above threw. The local worker has no such
            ' label.
            _backup2Various2Progress.Text = StringResolver.ResolveString(-896950122)
        End If
        ' Tab page captions act as markers here in the same way as labels.
        If TabPage19.Text = StringResolver.ResolveString(-896950122) Then
            Try
                _dropboxWorker.RunWorkerAsync()
            Catch ex As Exception

            End Try
            _backup2OwnProgress.Text = StringResolver.ResolveString(-896950122)
        End If
        If _cloudmeWorkerLabel.Text = StringResolver.ResolveString(-896950122) Then
            Try
                _cloudmeWorker.RunWorkerAsync()
            Catch ex As Exception

            End Try
            _cloudmeBufferLabel.Text = StringResolver.ResolveString(-896950122)
        End If
        ' Same pattern as above: check TabPage20, start _tonlineWorker and mark
        ' _tonlineBufferLabel.
        If TabPage20.Text = StringResolver.ResolveString(-896950122) Then
            Try
                _tonlineWorker.RunWorkerAsync()
            Catch ex As Exception

            End Try
            _tonlineBufferLabel.Text = StringResolver.ResolveString(-896950122)
        End If
        If _stratoWorkerLabel.Text = StringResolver.ResolveString(-896950122) Then
            Try
                _stratoWorker.RunWorkerAsync()
            Catch ex As Exception

            End Try
            _stratoBufferLabel.Text = StringResolver.ResolveString(-896950122)
        End If
        ' A start that throws is ignored, and the buffer label below is still set to the marker.
        If _eundeWorkerLabel.Text = StringResolver.ResolveString(-896950122) Then
            Try
                _eundeWorker.RunWorkerAsync()
            Catch ex As Exception

            End Try
            _eundeBufferLabel.Text = StringResolver.ResolveString(-896950122)
        End If
        If _various1WorkerLabel.Text = StringResolver.ResolveString(-896950122) Then
            Try
                _various1Worker.RunWorkerAsync()
            Catch ex As Exception

            End Try
            _various1BufferLabel.Text = StringResolver.ResolveString(-896950122)
        End If
        ' _various2Worker is started only from _various2WorkerLabel; it is not tied to
        ' _backup2Various2Progress, which the _ownProgress block sets.
        If _various2WorkerLabel.Text = StringResolver.ResolveString(-896950122) Then
            Try
                _various2Worker.RunWorkerAsync()
            Catch ex As Exception

            End Try
            _various2BufferLabel.Text = StringResolver.ResolveString(-896950122)
        End If
        ' The last check uses TabPage25's caption to start _ownWorker and then marks
        ' _ownBufferLabel.
        If TabPage25.Text = StringResolver.ResolveString(-896950122) Then
            Try
                _ownWorker.RunWorkerAsync()
            Catch ex As Exception

            End Try
            _ownBufferLabel.Text = StringResolver.ResolveString(-896950122)
        End If
    End Sub
End Class
