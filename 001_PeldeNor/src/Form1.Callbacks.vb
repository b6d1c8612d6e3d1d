' Form1's window updates that the workers hand to the UI thread (UiCallback / StatusCallback targets),
' each setting the control of the backup target whose routine calls it, and the shared helpers of the
' backup routines.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' True when path is a folder or a file that can be opened for reading, i.e. not locked by another program.
    Private Function PathAccessible(ByVal path As String) As Boolean
        ' A path naming an existing folder counts as accessible without any open attempt, so
        ' nothing about the folder's permissions is tested.
        If IO.Directory.Exists(path) Then Return True
        Try
            ' FileMode.Open fails on a missing file. FileShare.Read fails whenever another process
            ' holds the file open for writing. Both failures land in the Catch. End Using closes
            ' the stream at once, because only whether the open succeeded matters.
            Using stream As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            End Using
            Return True
        Catch ex As Exception
            ' Every exception maps to False: a missing file, an empty or malformed path, Nothing,
            ' denied access or a sharing violation. Callers therefore cannot tell these cases
            ' apart.
            Return False
        End Try
    End Function

    ' Writes an entry with its time into the Log table of the program's database.
    Private Sub LogToDatabase(ByVal value As Object)
        ' The empty Catch discards every failure: a missing database file, an open error, a
        ' missing Log table or a conversion error in CStr. A logging call therefore never stops
        ' the backup routine that makes it, and a failed entry leaves no trace.
        Try
            ' datenbankpfad goes into the connection string as it stands. Each call opens and
            ' disposes its own connection, so no connection is held between entries.
            Using verbindung As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";")
                verbindung.Open()
                Dim befehl As New System.Data.SqlServerCe.SqlCeCommand("INSERT INTO Log (Zeit, Eintrag) VALUES (@zeit, @eintrag)", verbindung)
                ' Zeit receives the local time at which the row is inserted, not the time of the
                ' event being logged.
                befehl.Parameters.AddWithValue("@zeit", Now)
                ' CStr turns Nothing into an empty entry. An object with no conversion to String
                ' throws InvalidCastException here, and the Catch swallows it, so no row is
                ' written.
                befehl.Parameters.AddWithValue("@eintrag", CStr(value))
                befehl.ExecuteNonQuery()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ' Time stamps of a scheduled run (Form1.SchedulerStart) and of a comparison run (Form1.ComparisonAndDriveWatch) in their logs.
    Private Sub WriteStartStamp()
        ' CStr(Now) formats date and time with the current culture, so the stamp's layout follows
        ' the machine's regional settings.
        txtSystemout.AppendText(CStr(Now) & vbCrLf)
    End Sub

    Private Sub WriteEndStamp()
        ' The end stamp goes to RichTextBox1, while the start stamp goes to txtSystemout, so the
        ' two stamps appear in different boxes.
        RichTextBox1.AppendText(CStr(Now) & vbCrLf)
    End Sub

    ' The comparison worker's change into the database (OnBackupDoWork, between "Source Value" and
    ' "Job beendet"): it records that step in the Log table. The comparison itself is its starter's.
    Private Sub aenderungindb()
        ' Only the fixed text "Source Value" is stored; LogToDatabase adds the time.
        LogToDatabase("Source Value")
    End Sub

    ''' <summary>
    ''' aceptinit and aceptupdate both append one entry to _ftpListBox per call. Nothing here trims
    ''' that list, so it keeps growing until ClearLogText empties it.
    ''' </summary>
    Private Sub aceptinit(ByVal text As String)
        _ftpListBox.Items.Add(text)
    End Sub

    Private Sub aceptupdate(ByVal text As String)
        _ftpListBox.Items.Add(text)
    End Sub

    ''' <summary>
    ''' Each call adds one item to lvdirnames; no callback in this class removes or clears those
    ''' items.
    ''' </summary>
    Private Sub AddDirectoryEntry(ByVal text As String)
        lvdirnames.Items.Add(text)
    End Sub

    ''' <summary>
    ''' This and the other callbacks that append text plus vbCrLf to RichTextBox1 turn each call
    ''' into one line. The box is emptied only by ClearFileList or ResetFileList, which also remove
    ''' the end stamps written there.
    ''' </summary>
    Private Sub AddFileEntry(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub AddFileLine(ByVal text As String)
        ' Entries accumulate in _backup2CloudmeListBox; no callback in this class clears it.
        _backup2CloudmeListBox.Items.Add(text)
    End Sub

    Private Sub AddFileToList(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub AddFoundFile(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub addlog(ByVal text As String)
        _ftpListBox.Items.Add(text)
    End Sub

    Private Sub AddLogEntry(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub AddLogLine(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub AddLogMessage(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub AddStatusLine(ByVal text As String)
        _stratoListBox.Items.Add(text)
    End Sub

    ''' <summary>
    ''' The label simply shows the latest text, so when several routines write _various2BufferLabel
    ''' the last call wins.
    ''' </summary>
    Private Sub aktuelledateiausliste2(ByVal text As String)
        _various2BufferLabel.Text = text
    End Sub

    Private Sub aktuelleszielschreiben2(ByVal text As String)
        _various2BufferLabel.Text = text
    End Sub

    ''' <summary>
    ''' The text serves only as a flag: any non-empty string sets Autostart True and "" sets it
    ''' False. Nothing throws NullReferenceException on Length. icon3, icon4 and Vis_Progress_Bar
    ''' apply the same rule to _localProgress.
    ''' </summary>
    Private Sub alleicons(ByVal text As String)
        _localProgress.Autostart = text.Length > 0
    End Sub

    Private Sub AppendLog(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub AppendLogLine(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub AppendLogText(ByVal text As String)
        _tonlineListBox.Items.Add(text)
    End Sub

    Private Sub ausgabeaktuelledatei(ByVal text As String)
        _various2BufferLabel.Text = text
    End Sub

    Private Sub ausgabebackuplogbox(ByVal text As String)
        _various2ListBox.Items.Add(text)
    End Sub

    ''' <summary>
    ''' Overwrites _various2WorkerLabel, which stat also writes.
    ''' </summary>
    Private Sub BackupGestoppt(ByVal text As String)
        _various2WorkerLabel.Text = text
    End Sub

    Private Sub backuplog(ByVal text As String)
        _localListBox.Items.Add(text)
    End Sub

    Private Sub bbackupmessage(ByVal text As String)
        _ftpListBox.Items.Add(text)
    End Sub

    Private Sub Blockcontrols(ByVal text As String)
        _cloudmeWorkerLabel.Text = text
    End Sub

    Private Sub SetTonlineScheduleStatus(ByVal text As String)
        _tonlineWorkerLabel.Text = text
    End Sub

    Private Sub cancelok(ByVal text As String)
        _ftpWorkerLabel.Text = text
    End Sub

    Private Sub AddBackup2TonlineFile(ByVal text As String)
        _backup2TonlineListBox.Items.Add(text)
    End Sub

    Private Sub AddBackup2Various1File(ByVal text As String)
        _backup2Various1ListBox.Items.Add(text)
    End Sub

    Private Sub ClearDetails(ByVal text As String)
        _dropboxBufferLabel.Text = text
    End Sub

    ''' <summary>
    ''' _totalLabel is shared by about a dozen callbacks, so its text reflects whichever routine
    ''' reported last.
    ''' </summary>
    Private Sub ClearFileCount(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    ''' <summary>
    ''' The argument is ignored; the whole of RichTextBox1 is emptied, including file lines,
    ''' messages and end stamps.
    ''' </summary>
    Private Sub ClearFileList(ByVal text As String)
        RichTextBox1.Clear()
    End Sub

    ''' <summary>
    ''' The argument is ignored; all items of _eundeListBox are removed.
    ''' </summary>
    Private Sub ClearFoundFiles(ByVal text As String)
        _eundeListBox.Items.Clear()
    End Sub

    Private Sub ClearLogText(ByVal text As String)
        _ftpListBox.Items.Clear()
    End Sub

    ''' <summary>
    ''' Clearlvmessage empties _cloudmeListBox, the list that Updatelvmessage fills.
    ''' </summary>
    Private Sub Clearlvmessage(ByVal text As String)
        _cloudmeListBox.Items.Clear()
    End Sub

    Private Sub ClearStatusText(ByVal text As String)
        _localLabel.Text = text
    End Sub

    ''' <summary>
    ''' Only the exact lower-case text "blau" turns the label blue. "Blau", "blue" or any other
    ''' value sets it back to black.
    ''' </summary>
    Private Sub color2(ByVal text As String)
        _various2Label.ForeColor = If(text = "blau", Color.Blue, Color.Black)
    End Sub

    Private Sub dateianzahl2(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    Private Sub dateinamenlistbox2(ByVal text As String)
        _various2ListBox.Items.Add(text)
    End Sub

    Private Sub dateinamenlistboxzuruecksetzen2(ByVal text As String)
        _various2ListBox.Items.Clear()
    End Sub

    Private Sub DisplayFileCount(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    ''' <summary>
    ''' Val reads the leading number and stops at the first character it cannot parse: "37 von 120"
    ''' gives 37 and "abc" gives 0. CInt rounds halves to even, so 2.5 gives 2. The result is
    ''' clamped into the bar's range: with range 0..100, 150 shows 100 and -3 shows 0, so an
    ''' out-of-range count does not reach the Value setter. A number beyond the Integer range still
    ''' makes CInt throw OverflowException before the clamp.
    ''' </summary>
    Private Sub erhoeheanzahl(ByVal text As String)
        _progressBar2.Value = Math.Max(_progressBar2.Minimum, Math.Min(_progressBar2.Maximum, CInt(Val(text))))
    End Sub

    Private Sub file_anhaengen(ByVal text As String)
        _various2ListBox.Items.Add(text)
    End Sub

    Private Sub file_anhaengen_bearbeitung(ByVal text As String)
        _backup2Various2ListBox.Items.Add(text)
    End Sub

    Private Sub FileProgressLabelSetText(ByVal text As String)
        _eundeBufferLabel.Text = text
    End Sub

    Private Sub FinishBackup(ByVal text As String)
        _localWorkerLabel.Text = text
    End Sub

    Private Sub FinishBackupUi(ByVal text As String)
        _dropboxWorkerLabel.Text = text
    End Sub

    Private Sub FinishRun(ByVal text As String)
        _workerLabel.Text = text
    End Sub

    Private Sub FinishServerBackup(ByVal text As String)
        _localWorkerLabel.Text = text
    End Sub

    Private Sub FinishStoppedRun(ByVal text As String)
        _various1WorkerLabel.Text = text
    End Sub

    Private Sub ftatigkeit(ByVal text As String)
        _mainStatusLabel.Text = text
    End Sub

    Private Sub ftatigkeit2(ByVal text As String)
        _mainStatusLabel.Text = text
    End Sub

    ''' <summary>
    ''' The argument is ignored; the call only hides _adGroupBox, and ShowBannerFun shows it again.
    ''' </summary>
    Private Sub hidebanner(ByVal text As String)
        _adGroupBox.Visible = False
    End Sub

    ''' <summary>
    ''' Same flag rule as alleicons, on the same _localProgress.
    ''' </summary>
    Private Sub icon3(ByVal text As String)
        _localProgress.Autostart = text.Length > 0
    End Sub

    Private Sub icon4(ByVal text As String)
        _localProgress.Autostart = text.Length > 0
    End Sub

    Private Sub Label13SetText(ByVal text As String)
        _eundeLabel.Text = text
    End Sub

    Private Sub Label4SetText(ByVal text As String)
        _eundeLabel.Text = text
    End Sub

    Private Sub Load_Original_Settings(ByVal text As String)
        _cloudmeWorkerLabel.Text = text
    End Sub

    Private Sub MSG(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub PrepareBackupUi(ByVal text As String)
        _dropboxWorkerLabel.Text = text
    End Sub

    Private Sub PrepareBackupView(ByVal text As String)
        _ownWorkerLabel.Text = text
    End Sub

    ''' <summary>
    ''' The parsed number goes to Maximum without a clamp. A negative number makes ProgressBar throw
    ''' ArgumentOutOfRangeException. A Maximum below the current Value pulls Value down to it, and
    ''' one below Minimum pulls Minimum down too. "abc" gives a Maximum of 0.
    ''' </summary>
    Private Sub ProgressBar1Maximum(ByVal text As String)
        _progressBar9.Maximum = CInt(Val(text))
    End Sub

    ''' <summary>
    ''' The argument is ignored; _progressBar9 returns to its Minimum.
    ''' </summary>
    Private Sub ProgressBar1Reset(ByVal text As String)
        _progressBar9.Value = _progressBar9.Minimum
    End Sub

    ''' <summary>
    ''' Sets Autostart of _various2Progress, not of _progressBar9, which ProgressBar1Maximum,
    ''' ProgressBar1Reset and ProgressBar1Value drive.
    ''' </summary>
    Private Sub ProgressBar1Style(ByVal text As String)
        _various2Progress.Autostart = text.Length > 0
    End Sub

    ''' <summary>
    ''' Clamped as in erhoeheanzahl. The clamp reads the current Maximum, so ProgressBar1Maximum
    ''' must run first, or large counts stop at the old limit.
    ''' </summary>
    Private Sub ProgressBar1Value(ByVal text As String)
        _progressBar9.Value = Math.Max(_progressBar9.Minimum, Math.Min(_progressBar9.Maximum, CInt(Val(text))))
    End Sub

    Private Sub ReportStatus(ByVal text As String)
        _various1Label.Text = text
    End Sub

    Private Sub ResetAfterSingleRun(ByVal text As String)
        _stratoWorkerLabel.Text = text
    End Sub

    ''' <summary>
    ''' Non-empty text enables _startButton and "" disables it. SetButtonState and ToggleButtons use
    ''' the same rule on the same button.
    ''' </summary>
    Private Sub ResetBackupButton(ByVal text As String)
        _startButton.Enabled = text.Length > 0
    End Sub

    Private Sub ResetControls(ByVal text As String)
        _ftpWorkerLabel.Text = text
    End Sub

    Private Sub ResetCurrentFolder(ByVal text As String)
        _bufferLabel.Text = text
    End Sub

    Private Sub ResetDisplay(ByVal text As String)
        _tonlineWorkerLabel.Text = text
    End Sub

    Private Sub ResetFileCount(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    Private Sub ResetFileList(ByVal text As String)
        RichTextBox1.Clear()
    End Sub

    ''' <summary>
    ''' The argument is ignored. ResetTotalProgress does exactly the same to _progressBar3.
    ''' </summary>
    Private Sub ResetFileProgress(ByVal text As String)
        _progressBar3.Value = _progressBar3.Minimum
    End Sub

    Private Sub ResetOptions(ByVal text As String)
        _ftpWorkerLabel.Text = text
    End Sub

    Private Sub ResetProgress(ByVal text As String)
        _progressBar8.Value = _progressBar8.Minimum
    End Sub

    Private Sub ResetTotalProgress(ByVal text As String)
        _progressBar3.Value = _progressBar3.Minimum
    End Sub

    Private Sub SelectListEntry(ByVal text As String)
        _tonlineLabel.Text = text
    End Sub

    Private Sub SetActiveUser(ByVal text As String)
        _cloudmeInfoLabel.Text = text
    End Sub

    Private Sub setbackupdone(ByVal text As String)
        _eundeWorkerLabel.Text = text
    End Sub

    Private Sub SetBackupRunning(ByVal text As String)
        _workerLabel.Text = text
    End Sub

    Private Sub SetBackupState(ByVal text As String)
        _workerLabel.Text = text
    End Sub

    Private Sub SetBusyState(ByVal text As String)
        _workerLabel.Text = text
    End Sub

    Private Sub SetButtonState(ByVal text As String)
        _startButton.Enabled = text.Length > 0
    End Sub

    ''' <summary>
    ''' setbuttontext, SetStartButtonState, SetStartButtonText, uebertragungabbrechen2 and
    ''' Vis_btn_WholeServerBackupsub all set _startButton's caption, so the last caller's text
    ''' stays.
    ''' </summary>
    Private Sub setbuttontext(ByVal text As String)
        _startButton.Text = text
    End Sub

    Private Sub SetCurrentFile(ByVal text As String)
        _fileLabel.Text = text
    End Sub

    Private Sub SetCurrentFileText(ByVal text As String)
        _fileLabel.Text = text
    End Sub

    Private Sub SetCurrentItem(ByVal text As String)
        _cloudmeBufferLabel.Text = text
    End Sub

    Private Sub SetDoneCountText(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    Private Sub SetFileCount(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    Private Sub SetItemStatus(ByVal text As String)
        _stratoLabel.Text = text
    End Sub

    Private Sub setlabelcount(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    Private Sub setlabelfile(ByVal text As String)
        _eundeBufferLabel.Text = text
    End Sub

    Private Sub setlabeltext(ByVal text As String)
        _eundeLabel.Text = text
    End Sub

    Private Sub setlabeltextday(ByVal text As String)
        _eundeLabel.Text = text
    End Sub

    Private Sub SetListState(ByVal text As String)
        _ftpWorkerLabel.Text = text
    End Sub

    Private Sub SetPhaseText(ByVal text As String)
        _tonlineLabel.Text = text
    End Sub

    ''' <summary>
    ''' Clamped into _progressBar7's range as in erhoeheanzahl.
    ''' </summary>
    Private Sub setprogress(ByVal text As String)
        _progressBar7.Value = Math.Max(_progressBar7.Minimum, Math.Min(_progressBar7.Maximum, CInt(Val(text))))
    End Sub

    Private Sub SetProgressCount(ByVal text As String)
        _progressBar6.Value = Math.Max(_progressBar6.Minimum, Math.Min(_progressBar6.Maximum, CInt(Val(text))))
    End Sub

    ''' <summary>
    ''' Pairs with SetProgressValue on _progressBar: setting Maximum first lets later values reach
    ''' the full range, since SetProgressValue clamps to the current Maximum.
    ''' </summary>
    Private Sub SetProgressMaximum(ByVal text As String)
        _progressBar.Maximum = CInt(Val(text))
    End Sub

    ''' <summary>
    ''' With Updatemaxwert and Updatevalue, this drives _progressBar4. A Minimum above the current
    ''' Value raises Value to it, and one above Maximum raises Maximum too. A negative number throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub SetProgressMinimum(ByVal text As String)
        _progressBar4.Minimum = CInt(Val(text))
    End Sub

    ''' <summary>
    ''' SetProgressState, SetSecondProgressState and SetSpinnerState all set the same _ftpProgress
    ''' flag, so whichever runs last decides it.
    ''' </summary>
    Private Sub SetProgressState(ByVal text As String)
        _ftpProgress.Autostart = text.Length > 0
    End Sub

    Private Sub SetProgressStatus(ByVal text As String)
        _cloudmeInfoLabel.Text = text
    End Sub

    Private Sub SetProgressText(ByVal text As String)
        _mainStatusLabel.Text = text
    End Sub

    Private Sub SetProgressValue(ByVal text As String)
        _progressBar.Value = Math.Max(_progressBar.Minimum, Math.Min(_progressBar.Maximum, CInt(Val(text))))
    End Sub

    Private Sub SetRunningState(ByVal text As String)
        _workerLabel.Text = text
    End Sub

    Private Sub SetScheduleStatus(ByVal text As String)
        _various1WorkerLabel.Text = text
    End Sub

    Private Sub SetSecondProgressState(ByVal text As String)
        _ftpProgress.Autostart = text.Length > 0
    End Sub

    Private Sub SetSelectionState(ByVal text As String)
        _ftpWorkerLabel.Text = text
    End Sub

    Private Sub SetSpinnerState(ByVal text As String)
        _ftpProgress.Autostart = text.Length > 0
    End Sub

    Private Sub SetStartButtonState(ByVal text As String)
        _startButton.Text = text
    End Sub

    Private Sub SetStartButtonText(ByVal text As String)
        _startButton.Text = text
    End Sub

    Private Sub SetStatus(ByVal text As String)
        _mainStatusLabel.Text = text
    End Sub

    Private Sub SetStatusCaption(ByVal text As String)
        _ftpInfoLabel.Text = text
    End Sub

    Private Sub SetStatusText(ByVal text As String)
        _mainStatusLabel.Text = text
    End Sub

    Private Sub SetTotalCount(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    Private Sub SetTotalCountText(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    Private Sub SetWorkerState(ByVal text As String)
        _ftpWorkerLabel.Text = text
    End Sub

    ''' <summary>
    ''' The argument is ignored; the banner group box becomes visible.
    ''' </summary>
    Private Sub ShowBannerFun(ByVal text As String)
        _adGroupBox.Visible = True
    End Sub

    Private Sub ShowBusyState(ByVal text As String)
        _various1WorkerLabel.Text = text
    End Sub

    Private Sub ShowCopyAction(ByVal text As String)
        _bufferLabel.Text = text
    End Sub

    Private Sub showcurrentfile(ByVal text As String)
        _fileLabel.Text = text
    End Sub

    Private Sub ShowCurrentItem(ByVal text As String)
        _tonlineBufferLabel.Text = text
    End Sub

    Private Sub ShowCurrentPath(ByVal text As String)
        _ftpBufferLabel.Text = text
    End Sub

    Private Sub ShowEntryCount(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    Private Sub showmessage(ByVal text As String)
        RichTextBox1.AppendText(text & vbCrLf)
    End Sub

    Private Sub ShowProcessedCount(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    ''' <summary>
    ''' Non-empty text sets Autostart of _mainProgress True and "" sets it False.
    ''' </summary>
    Private Sub ShowProgress(ByVal text As String)
        _mainProgress.Autostart = text.Length > 0
    End Sub

    Private Sub ShowProgressInfo(ByVal text As String)
        _tonlineLabel.Text = text
    End Sub

    Private Sub ShowStatus(ByVal text As String)
        _mainStatusLabel.Text = text
    End Sub

    Private Sub showstatusfile(ByVal text As String)
        _ftpBufferLabel.Text = text
    End Sub

    Private Sub ShowStatusLine(ByVal text As String)
        _ftpListBox.Items.Add(text)
    End Sub

    Private Sub ShowSyncMode(ByVal text As String)
        _localLabel.Text = text
    End Sub

    Private Sub ShowTotalCount(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    ''' <summary>
    ''' Same flag rule, on _dropboxProgress.
    ''' </summary>
    Private Sub StartAnimation(ByVal text As String)
        _dropboxProgress.Autostart = text.Length > 0
    End Sub

    Private Sub stat(ByVal text As String)
        _various2WorkerLabel.Text = text
    End Sub

    Private Sub status_anzeigen(ByVal text As String)
        _various2Label.Text = text
    End Sub

    Private Sub Status_desc(ByVal text As String)
        _localLabel.Text = text
    End Sub

    Private Sub status_quellordner(ByVal text As String)
        _various2BufferLabel.Text = text
    End Sub

    Private Sub StatusLabelSetText(ByVal text As String)
        _eundeLabel.Text = text
    End Sub

    Private Sub statusprüfungupload(ByVal text As String)
        _localLabel.Text = text
    End Sub

    Private Sub StopBackupRun(ByVal text As String)
        _dropboxWorkerLabel.Text = text
    End Sub

    Private Sub StopScheduledBackup(ByVal text As String)
        _ownWorkerLabel.Text = text
    End Sub

    Private Sub ToggleButtons(ByVal text As String)
        _startButton.Enabled = text.Length > 0
    End Sub

    ''' <summary>
    ''' Same flag rule, on _various1Progress.
    ''' </summary>
    Private Sub ToggleProgressDisplay(ByVal text As String)
        _various1Progress.Autostart = text.Length > 0
    End Sub

    Private Sub uebertragungabbrechen2(ByVal text As String)
        _startButton.Text = text
    End Sub

    ''' <summary>
    ''' Only the exact text "1" shows _action2Button; "0", "", "True" or any other value hides it.
    ''' </summary>
    Private Sub uebertragungabbrechenvisible2(ByVal text As String)
        _action2Button.Visible = (text = "1")
    End Sub

    Private Sub UpdateBackupStatus(ByVal text As String)
        _ftpInfoLabel.Text = text
    End Sub

    Private Sub UpdateBackupText(ByVal text As String)
        _cloudmeInfoLabel.Text = text
    End Sub

    Private Sub UpdateCounterLabel(ByVal text As String)
        _totalLabel.Text = text
    End Sub

    ''' <summary>
    ''' Each call appends one entry to _cloudmeListBox until Clearlvmessage empties it.
    ''' </summary>
    Private Sub Updatelvmessage(ByVal text As String)
        _cloudmeListBox.Items.Add(text)
    End Sub

    ''' <summary>
    ''' Not clamped: a negative value throws ArgumentOutOfRangeException, and a Maximum below the
    ''' current Value pulls Value down with it.
    ''' </summary>
    Private Sub Updatemaxwert(ByVal text As String)
        _progressBar4.Maximum = CInt(Val(text))
    End Sub

    Private Sub UpdateProgress(ByVal text As String)
        _progressBar6.Value = Math.Max(_progressBar6.Minimum, Math.Min(_progressBar6.Maximum, CInt(Val(text))))
    End Sub

    Private Sub UpdateProgressView(ByVal text As String)
        _progressBar2.Value = Math.Max(_progressBar2.Minimum, Math.Min(_progressBar2.Maximum, CInt(Val(text))))
    End Sub

    Private Sub Updateprojectname(ByVal text As String)
        _cloudmeBufferLabel.Text = text
    End Sub

    Private Sub UpdateStatusLabel(ByVal text As String)
        _localLabel.Text = text
    End Sub

    Private Sub UpdateStatusText(ByVal text As String)
        _stratoLabel.Text = text
    End Sub

    ''' <summary>
    ''' Clamped to _progressBar4's current Minimum and Maximum, so it depends on SetProgressMinimum
    ''' and Updatemaxwert having run first.
    ''' </summary>
    Private Sub Updatevalue(ByVal text As String)
        _progressBar4.Value = Math.Max(_progressBar4.Minimum, Math.Min(_progressBar4.Maximum, CInt(Val(text))))
    End Sub

    Private Sub Vis_btn_WholeServerBackupsub(ByVal text As String)
        _startButton.Text = text
    End Sub

    Private Sub Vis_lbl_progress_status_wsb(ByVal text As String)
        _localLabel.Text = text
    End Sub

    Private Sub Vis_lblfiledescriperschl(ByVal text As String)
        _bufferLabel.Text = text
    End Sub

    Private Sub Vis_Progress_Bar(ByVal text As String)
        _localProgress.Autostart = text.Length > 0
    End Sub

    ''' <summary>
    ''' Shares _progressBar2 with erhoeheanzahl and UpdateProgressView, with the same clamping.
    ''' </summary>
    Private Sub Vis_progress_File_counter(ByVal text As String)
        _progressBar2.Value = Math.Max(_progressBar2.Minimum, Math.Min(_progressBar2.Maximum, CInt(Val(text))))
    End Sub

    Private Sub Vis_Progress_Status(ByVal text As String)
        _localLabel.Text = text
    End Sub

    ''' <summary>
    ''' WriteLog is the only callback in this class that writes to _dropboxListBox, and none clears
    ''' it.
    ''' </summary>
    Private Sub WriteLog(ByVal text As String)
        _dropboxListBox.Items.Add(text)
    End Sub

    ''' <summary>
    ''' Appends to _ftpListBox like addlog, bbackupmessage and ShowStatusLine, so their entries
    ''' interleave in call order.
    ''' </summary>
    Private Sub WriteProtocol(ByVal text As String)
        _ftpListBox.Items.Add(text)
    End Sub

    ''' <summary>
    ''' One of several callbacks writing _mainStatusLabel; its text is whatever the last of them
    ''' set.
    ''' </summary>
    Private Sub zeige_aktivieren(ByVal text As String)
        _mainStatusLabel.Text = text
    End Sub

End Class
