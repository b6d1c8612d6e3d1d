' Form1's view: creates the window's controls and components and lays them out plainly in a grid.
' Texts come from the code (most of them from hidden strings), so the view sets none.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Like every control here, the view places it on a fixed grid. Columns start 156 px apart from
    ''' x = 10, which is a 150 px width plus a 6 px gap. A 40 px circular progress is followed by
    ''' the next control 46 px to the right. A row advances 76 px when it holds a 70 px tall control
    ''' and 30 px otherwise. For example, row 1346 contains _adPictureBox7, so the next row starts
    ''' at 1422, and abbrechen_button sits at (790, 1346). The client area is only 1240 by 760, so
    ''' AutoScroll is what reaches rows down to logtext's bottom edge at 2428.
    ''' </summary>
    Friend WithEvents abbrechen_button As System.Windows.Forms.Button
    Friend WithEvents aktoy As System.Windows.Forms.Label
    ''' <summary>
    ''' Like every BackgroundWorker in the view, it has WorkerReportsProgress and
    ''' WorkerSupportsCancellation set to True and is added to _components. Because of this,
    ''' ReportProgress and CancelAsync do not throw InvalidOperationException. CancelAsync only sets
    ''' CancellationPending, so DoWork must poll that flag to stop. Calling RunWorkerAsync while
    ''' IsBusy is still True throws an exception.
    ''' </summary>
    Friend WithEvents BackgroundWorker4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents backu As System.Windows.Forms.Label
    Friend WithEvents Backup_FTP As System.Windows.Forms.CheckBox
    Friend WithEvents Backup_GITDUMP As System.Windows.Forms.CheckBox
    Friend WithEvents Backup_Lokal As System.Windows.Forms.CheckBox
    Friend WithEvents Backup_SVNDUMP As System.Windows.Forms.CheckBox
    Friend WithEvents Backup_VerschlüsselnBW As System.ComponentModel.BackgroundWorker
    Friend WithEvents backupAbbrechBtn As System.Windows.Forms.Button
    Friend WithEvents BackupArt As System.Windows.Forms.CheckBox
    Friend WithEvents BackupBeenden As System.Windows.Forms.Button
    ''' <summary>
    ''' Added to _mainMenu with AutoSize off at a fixed 60 by 20. It has no CheckOnClick, so a click
    ''' raises Click without changing Checked.
    ''' </summary>
    Friend WithEvents BackupIDLEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupNeuAutom As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' No Minimum or Maximum is set, so the range stays at 0 to 100. Assigning a Value outside that
    ''' range throws ArgumentOutOfRangeException. The same holds for ProgressBar1.
    ''' </summary>
    Friend WithEvents BackupProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents BackupStarten As System.Windows.Forms.Button
    Friend WithEvents beenden_button2 As System.Windows.Forms.Button
    Friend WithEvents BreiteOni As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents Button_Start_Backup As System.Windows.Forms.Button
    Friend WithEvents ButtonBackupstartenProfile As System.Windows.Forms.Button
    Friend WithEvents ButtonbackupstartenProgram As System.Windows.Forms.Button
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwFolderBackup As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwFolderFileBackup As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwFTPBackup As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwMYSQLDump As System.ComponentModel.BackgroundWorker
    Friend WithEvents CaptionLabel22 As System.Windows.Forms.Label
    Friend WithEvents CaptionLabel23 As System.Windows.Forms.Label
    Friend WithEvents cb_Datum As System.Windows.Forms.CheckBox
    Friend WithEvents cb_datum_VS As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Größe As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInitialisiere As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' No checkbox in the view sets Checked or ThreeState, so each one starts unchecked and has
    ''' only two states.
    ''' </summary>
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Full_Backup_at_Sync_End As System.Windows.Forms.CheckBox
    Friend WithEvents chk2Do_Backup_Additional_dir As System.Windows.Forms.CheckBox
    Friend WithEvents Chkbxencrypt As System.Windows.Forms.CheckBox
    Friend WithEvents Chkbxgenerell1000 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoBackupGlobalMaxOnDemand As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoBackupGlobalmaxOthers As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoBackupGlobalMaxWithin14Days As System.Windows.Forms.CheckBox
    Friend WithEvents chkdobackupinfinite As System.Windows.Forms.CheckBox
    Friend WithEvents chkGlobalmaxBevorteststarts As System.Windows.Forms.CheckBox
    Friend WithEvents chkGlobalmaxConsoleOutput As System.Windows.Forms.CheckBox
    Friend WithEvents chkGlobalmaxDoDebug As System.Windows.Forms.CheckBox
    Friend WithEvents chkGlobalmaxProgressinTitle As System.Windows.Forms.CheckBox
    Friend WithEvents chkGlobalmaxShowControlls As System.Windows.Forms.CheckBox
    Friend WithEvents chkPpropertiesDifferentsourcetargets As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' None of the combo boxes gets items, and DropDownStyle stays at DropDown. Typed text
    ''' therefore lands in Text while SelectedIndex stays at -1 until code adds items and one is
    ''' picked.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboZeiten As System.Windows.Forms.ComboBox
    Friend WithEvents CopyStatusLabel As System.Windows.Forms.Label
    Friend WithEvents CountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DateiNeukomprimieren As System.Windows.Forms.CheckBox
    Friend WithEvents DobackupOwnCustom1 As System.Windows.Forms.CheckBox
    Friend WithEvents DobackupOwnCustom2 As System.Windows.Forms.CheckBox
    Friend WithEvents einstellungen_button2 As System.Windows.Forms.Button
    Friend WithEvents encbutton As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' CheckOnClick flips this item's own Checked on each click. The view does not link it to
    ''' GermanToolStripMenuItem, so each of the two items toggles independently.
    ''' tsmi_dateien_aktivieren and tsmi_dateien_deaktivieren behave the same way.
    ''' </summary>
    Friend WithEvents EnglischToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents exchange_checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents firstbackupcomplete As System.Windows.Forms.Label
    Friend WithEvents Form1BackupZahl As System.Windows.Forms.Label
    Friend WithEvents FS_verschlüsseln As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Created on _components, with Interval and Enabled left at their defaults of 100 ms and off.
    ''' It does not tick until code enables it, and Tick runs on the UI thread. The same applies to
    ''' IntegrityChecker and omw_nachrichten.
    ''' </summary>
    Friend WithEvents FStimer As System.Windows.Forms.Timer
    Friend WithEvents FStoME_BW As System.ComponentModel.BackgroundWorker
    Friend WithEvents FTPBackupUpload As System.ComponentModel.BackgroundWorker
    Friend WithEvents FTPUploadBytesErstregler As System.Windows.Forms.Label
    Friend WithEvents GermanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntegrityChecker As System.Windows.Forms.Timer
    ''' <summary>
    ''' Starts empty with the default single selection, so SelectedIndex is -1 and SelectedItem is
    ''' Nothing until something is chosen.
    ''' </summary>
    Friend WithEvents job_liste As System.Windows.Forms.ListBox
    Friend WithEvents JobStateLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Every label is given a FixedSingle border and AutoSize False at 150 by 24. Text that is
    ''' longer does not grow the box; it wraps inside the box and is cut off at 24 px.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label_Status As System.Windows.Forms.Label
    Friend WithEvents Label_Translation_Sourcedrive As System.Windows.Forms.Label
    Friend WithEvents labelBackupRunning As System.Windows.Forms.Label
    Friend WithEvents LB_Prozessanzeige As System.Windows.Forms.Label
    Friend WithEvents LblStatus As System.Windows.Forms.Label
    Friend WithEvents lblstatusGroesse As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite its name, this is declared and created as a ListBox. Items are plain objects shown
    ''' through ToString, with no columns, subitems or ListViewItem members.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' This is a ProgressControls CircularProgress at 40 by 40, so the next grid cell, LogAusgabe,
    ''' starts at x = 368, which is 322 plus 46.
    ''' </summary>
    Friend WithEvents LoadingIndicator As ProgressControls.Controls.CircularProgress
    Friend WithEvents LogAusgabe As System.Windows.Forms.TextBox
    Friend WithEvents lsv_exclude As System.Windows.Forms.ListBox
    Friend WithEvents lvdirnames As System.Windows.Forms.ListBox
    ''' <summary>
    ''' This is a real ListView with no columns added, and View stays at LargeIcon. A Details view
    ''' would show no columns until code adds them.
    ''' </summary>
    Friend WithEvents lvwJobs As System.Windows.Forms.ListView
    ''' <summary>
    ''' Despite its name, this is a Label. The tray icon is the separate _trayIcon.
    ''' </summary>
    Friend WithEvents MaschieneNotyIcon As System.Windows.Forms.Label
    Friend WithEvents mastertimerlabel As System.Windows.Forms.Label
    Friend WithEvents maxdb_checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents MaxdbWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ModeLabel As System.Windows.Forms.Label
    Friend WithEvents mssql_checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents MssqlWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents myrealbackupthread As System.Windows.Forms.Label
    Friend WithEvents mysql_checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents MySQL_Dump As System.Windows.Forms.CheckBox
    Friend WithEvents MysqlWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents NextFileCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Minimum, Maximum and DecimalPlaces are left at 0, 100 and 0, so entries clamp to whole
    ''' numbers from 0 to 100. Value is read as Decimal. The same holds for
    ''' number_serverbackupversion, NumericUpDown1 and NumericUpDown13.
    ''' </summary>
    Friend WithEvents nudcompress As System.Windows.Forms.NumericUpDown
    Friend WithEvents number_serverbackupversion As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents omw_nachrichten As System.Windows.Forms.Timer
    Friend WithEvents outlook_checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' The rich text boxes here are 150 by 70 and multiline by default, unlike the plain text
    ''' boxes, which stay single-line because Multiline is never set.
    ''' </summary>
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ServerCE As System.Windows.Forms.Label
    Friend WithEvents Shut_Down_Actions As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents Std_Progressbarcount_var As System.Windows.Forms.Label
    Friend WithEvents StopSignalLabel As System.Windows.Forms.Label
    Friend WithEvents StopStateLabel As System.Windows.Forms.Label
    Friend WithEvents StopStatusLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds TabPage19, TabPage20 and TabPage25 in that order, so TabPage19 is selected first at
    ''' SelectedIndex 0. The view adds no controls to any of the three pages.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage19 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage20 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage25 As System.Windows.Forms.TabPage
    Friend WithEvents tbx0 As System.Windows.Forms.TextBox
    Friend WithEvents Text12 As System.Windows.Forms.TextBox
    Friend WithEvents Text15 As System.Windows.Forms.TextBox
    Friend WithEvents Text23 As System.Windows.Forms.TextBox
    Friend WithEvents Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Text32 As System.Windows.Forms.TextBox
    Friend WithEvents Text41 As System.Windows.Forms.TextBox
    Friend WithEvents Text43 As System.Windows.Forms.TextBox
    Friend WithEvents Text51 As System.Windows.Forms.TextBox
    Friend WithEvents Text61 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents tsmGlobalmaxCustom1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGlobalmaxCustom2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGlobalmaxOnDemand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGlobalmaxWithin14Days As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmi_dateien_aktivieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmi_dateien_deaktivieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txt2Additional_Maindir As System.Windows.Forms.TextBox
    Friend WithEvents txt2Standard_MainDir As System.Windows.Forms.TextBox
    Friend WithEvents txtGlobalInfinite_MaxFilenumbers As System.Windows.Forms.TextBox
    Friend WithEvents txtGlobalInfinite_MaxSizeforInfinite As System.Windows.Forms.TextBox
    Friend WithEvents txtGlobalmaxOthersDays As System.Windows.Forms.TextBox
    Friend WithEvents txtGlobalMaxOthersMaxfilenumbers As System.Windows.Forms.TextBox
    Friend WithEvents txtGlobalOnDemand_maxFilenumbers As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Multiline is not set, so txtout, txtreport, txtSystemout and LogAusgabe are single-line
    ''' boxes in a 150 px wide cell.
    ''' </summary>
    Friend WithEvents txtout As System.Windows.Forms.TextBox
    Friend WithEvents txtreport As System.Windows.Forms.TextBox
    Friend WithEvents txtSystemout As System.Windows.Forms.TextBox
    Friend WithEvents UseServer As System.Windows.Forms.Label
    Friend WithEvents value_tsmGlobalmaxWithin14Days As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Added to _components, but the view sets no Path, Filter or EnableRaisingEvents here, unlike
    ''' _handoverWatcher. It therefore raises nothing until code sets Path and enables it. With no
    ''' SynchronizingObject set, its events arrive on thread-pool threads, so handlers must marshal
    ''' to the UI thread before touching controls.
    ''' </summary>
    Friend WithEvents watcher As System.IO.FileSystemWatcher

    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox4 As System.Windows.Forms.RichTextBox
    Friend WithEvents logtext As System.Windows.Forms.RichTextBox
    ' Choices of the encryption dialog (Form10) and the watcher's extension switch (FileWatcherManager).
    Public ezip, erij, edes, etdes, erc2, efertig, eabbruch, ExtE As Boolean
    ''' <summary>
    ''' Has no initializer and the view never assigns it, so it is Nothing until other code sets it.
    ''' </summary>
    Public epassword As String

    Friend WithEvents BdsNachricht As System.Windows.Forms.RichTextBox
    ' Texts that Form1.FtpQueue reads; nothing in the program sets them.
    Private afterbackupdeleteok As String
    Private backupmessage As String
    Private backupstart As String
    Private bbackupmessage2 As String
    Private bbackupmessage3 As String
    Private bbackupmessage4 As String
    Private bbackupmessage5 As String
    Private bbackupmessage6 As String
    Private bbackupmessageordnerneu As String
    Private deleteafterbackupbug As String
    Private deleteafterbackupbugbug As String
    Private errormsgbox As String
    Private lastupdatetime As String
    Private updatecheck As String
    Private updateerror As String
    Private updatestring1 As String
    Private updatestring2 As String
    Private zaehlerafterbackup As String

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me._headerLabel = New System.Windows.Forms.Label()
        Me._startButton = New System.Windows.Forms.Button()
        Me._pathTextBox = New System.Windows.Forms.TextBox()
        Me._pathLabel = New System.Windows.Forms.Label()
        Me._sourceListBox = New System.Windows.Forms.ListBox()
        Me._listContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me._addMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._deleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._sizeLabel = New System.Windows.Forms.Label()
        Me._folderDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me._mainMenu = New System.Windows.Forms.MenuStrip()
        Me._settingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._ftpCheckBox = New System.Windows.Forms.CheckBox()
        Me._localCheckBox = New System.Windows.Forms.CheckBox()
        Me._targetGroupBox = New System.Windows.Forms.GroupBox()
        Me._scheduleLabel = New System.Windows.Forms.Label()
        Me._fileLabel = New System.Windows.Forms.Label()
        Me._progressBar = New System.Windows.Forms.ProgressBar()
        Me._workerLabel = New System.Windows.Forms.Label()
        Me._refreshTimer = New System.Windows.Forms.Timer(Me._components)
        Me._action2Button = New System.Windows.Forms.Button()
        Me._ftpListBox = New System.Windows.Forms.ListBox()
        Me._action4Button = New System.Windows.Forms.Button()
        Me._bufferLabel = New System.Windows.Forms.Label()
        Me._localListBox = New System.Windows.Forms.ListBox()
        Me._action3Button = New System.Windows.Forms.Button()
        Me._abortLabel = New System.Windows.Forms.Label()
        Me._trayIcon = New System.Windows.Forms.NotifyIcon(Me._components)
        Me._trayContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me._traySettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._exitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._watchMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._fullBackupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._incrementalBackupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._cancelBackupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._showMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._worker1 = New System.ComponentModel.BackgroundWorker()
        Me._elapsedLabel = New System.Windows.Forms.Label()
        Me._localLabel = New System.Windows.Forms.Label()
        Me._incrementalLabel = New System.Windows.Forms.Label()
        Me._progressBar2 = New System.Windows.Forms.ProgressBar()
        Me._worker2 = New System.ComponentModel.BackgroundWorker()
        Me._localWorker = New System.ComponentModel.BackgroundWorker()
        Me._ftpWorker = New System.ComponentModel.BackgroundWorker()
        Me._dbBackupTimer = New System.Windows.Forms.Timer(Me._components)
        Me._sleepLabel = New System.Windows.Forms.Label()
        Me._dropboxCheckBox = New System.Windows.Forms.CheckBox()
        Me._dropboxWorker = New System.ComponentModel.BackgroundWorker()
        Me._progressBar3 = New System.Windows.Forms.ProgressBar()
        Me._dropboxInfoLabel = New System.Windows.Forms.Label()
        Me._dropboxLabel = New System.Windows.Forms.Label()
        Me._action5Button = New System.Windows.Forms.Button()
        Me._dropboxWorkerLabel = New System.Windows.Forms.Label()
        Me._ftpWorkerLabel = New System.Windows.Forms.Label()
        Me._localWorkerLabel = New System.Windows.Forms.Label()
        Me._worker3 = New System.ComponentModel.BackgroundWorker()
        Me._dropboxListBox = New System.Windows.Forms.ListBox()
        Me._dropboxBufferLabel = New System.Windows.Forms.Label()
        Me._ftpBufferLabel = New System.Windows.Forms.Label()
        Me._ftpInfoLabel = New System.Windows.Forms.Label()
        Me._testTimer = New System.Windows.Forms.Timer(Me._components)
        Me._worker5 = New System.ComponentModel.BackgroundWorker()
        Me._compressionSizeLabel = New System.Windows.Forms.Label()
        Me._handoverWatcher = New System.IO.FileSystemWatcher()
        Me._action10Button = New System.Windows.Forms.Button()
        Me._extraCheckTimer = New System.Windows.Forms.Timer(Me._components)
        Me._pointTimer = New System.Windows.Forms.Timer(Me._components)
        Me._extraMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._repairMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._logMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._wizardMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._ftpProgress = New ProgressControls.Controls.CircularProgress()
        Me._localProgress = New ProgressControls.Controls.CircularProgress()
        Me._dropboxProgress = New ProgressControls.Controls.CircularProgress()
        Me._decryptMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._backup2Timer = New System.Windows.Forms.Timer(Me._components)
        Me._backup2Worker = New System.ComponentModel.BackgroundWorker()
        Me._backup2GroupBox = New System.Windows.Forms.GroupBox()
        Me._backup2Progress = New ProgressControls.Controls.CircularProgress()
        Me._backup2TimeLabel = New System.Windows.Forms.Label()
        Me._backup2TitleLabel = New System.Windows.Forms.Label()
        Me._backup2SubtitleLabel = New System.Windows.Forms.Label()
        Me._backup2TargetLabel = New System.Windows.Forms.Label()
        Me._backup2PathLabel = New System.Windows.Forms.Label()
        Me._backup2FtpWorker = New System.ComponentModel.BackgroundWorker()
        Me._backup2DropboxProgress = New ProgressControls.Controls.CircularProgress()
        Me._backup2FtpProgress = New ProgressControls.Controls.CircularProgress()
        Me._backup2FtpListBox = New System.Windows.Forms.ListBox()
        Me._backup2DropboxWorker = New System.ComponentModel.BackgroundWorker()
        Me._backup2DropboxListBox = New System.Windows.Forms.ListBox()
        Me._mediaLabel = New System.Windows.Forms.Label()
        Me._usbLabel = New System.Windows.Forms.Label()
        Me._backup3ListBox = New System.Windows.Forms.ListBox()
        Me._backup3Worker = New System.ComponentModel.BackgroundWorker()
        Me._mainProgress = New ProgressControls.Controls.CircularProgress()
        Me._mainStatusLabel = New System.Windows.Forms.Label()
        Me._scheduleTitleLabel = New System.Windows.Forms.Label()
        Me._pathInfoLabel = New System.Windows.Forms.Label()
        Me._sonLabel = New System.Windows.Forms.Label()
        Me._samLabel = New System.Windows.Forms.Label()
        Me._freLabel = New System.Windows.Forms.Label()
        Me._donLabel = New System.Windows.Forms.Label()
        Me._mitLabel = New System.Windows.Forms.Label()
        Me._dieLabel = New System.Windows.Forms.Label()
        Me._monLabel = New System.Windows.Forms.Label()
        Me._settings2MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._backup3IncrementalLabel = New System.Windows.Forms.Label()
        Me._worker4 = New System.ComponentModel.BackgroundWorker()
        Me._cloudmeCheckBox = New System.Windows.Forms.CheckBox()
        Me._progressBar4 = New System.Windows.Forms.ProgressBar()
        Me._cloudmeInfoLabel = New System.Windows.Forms.Label()
        Me._cloudmeLabel = New System.Windows.Forms.Label()
        Me._cloudmeProgress = New ProgressControls.Controls.CircularProgress()
        Me._cloudmeListBox = New System.Windows.Forms.ListBox()
        Me._cloudmeWorkerLabel = New System.Windows.Forms.Label()
        Me._cloudmeWorker = New System.ComponentModel.BackgroundWorker()
        Me._cloudmeBufferLabel = New System.Windows.Forms.Label()
        Me._backup2CloudmeProgress = New ProgressControls.Controls.CircularProgress()
        Me._backup2CloudmeWorker = New System.ComponentModel.BackgroundWorker()
        Me._backup2CloudmeListBox = New System.Windows.Forms.ListBox()
        Me._progressBar5 = New System.Windows.Forms.ProgressBar()
        Me._progressInfoLabel = New System.Windows.Forms.Label()
        Me._tonlineLabel = New System.Windows.Forms.Label()
        Me._backup2TonlineProgress = New ProgressControls.Controls.CircularProgress()
        Me._tonlineProgress = New ProgressControls.Controls.CircularProgress()
        Me._worker6 = New System.ComponentModel.BackgroundWorker()
        Me._tonlineCheckBox = New System.Windows.Forms.CheckBox()
        Me._tonlineListBox = New System.Windows.Forms.ListBox()
        Me._tonlineWorker = New System.ComponentModel.BackgroundWorker()
        Me._tonlineWorkerLabel = New System.Windows.Forms.Label()
        Me._tonlineBufferLabel = New System.Windows.Forms.Label()
        Me._backup2TonlineWorker = New System.ComponentModel.BackgroundWorker()
        Me._backup2TonlineListBox = New System.Windows.Forms.ListBox()
        Me._logoPictureBox = New System.Windows.Forms.PictureBox()
        Me._progressBar6 = New System.Windows.Forms.ProgressBar()
        Me._versionLabel = New System.Windows.Forms.Label()
        Me._progressBar7 = New System.Windows.Forms.ProgressBar()
        Me._statusInfoLabel = New System.Windows.Forms.Label()
        Me._progressBar8 = New System.Windows.Forms.ProgressBar()
        Me._speedLabel = New System.Windows.Forms.Label()
        Me._progressBar9 = New System.Windows.Forms.ProgressBar()
        Me._remainingLabel = New System.Windows.Forms.Label()
        Me._progressBar10 = New System.Windows.Forms.ProgressBar()
        Me._totalLabel = New System.Windows.Forms.Label()
        Me._stratoProgress = New ProgressControls.Controls.CircularProgress()
        Me._eundeProgress = New ProgressControls.Controls.CircularProgress()
        Me._various1Progress = New ProgressControls.Controls.CircularProgress()
        Me._various2Progress = New ProgressControls.Controls.CircularProgress()
        Me._ownProgress = New ProgressControls.Controls.CircularProgress()
        Me._stratoLogoPictureBox = New System.Windows.Forms.PictureBox()
        Me._stratoCheckBox = New System.Windows.Forms.CheckBox()
        Me._worker7 = New System.ComponentModel.BackgroundWorker()
        Me._stratoListBox = New System.Windows.Forms.ListBox()
        Me._stratoLabel = New System.Windows.Forms.Label()
        Me._stratoWorker = New System.ComponentModel.BackgroundWorker()
        Me._stratoWorkerLabel = New System.Windows.Forms.Label()
        Me._stratoBufferLabel = New System.Windows.Forms.Label()
        Me._backup2StratoWorker = New System.ComponentModel.BackgroundWorker()
        Me._backup2StratoProgress = New ProgressControls.Controls.CircularProgress()
        Me._backup2StratoListBox = New System.Windows.Forms.ListBox()
        Me._eundeLabel = New System.Windows.Forms.Label()
        Me._ownCheckBox = New System.Windows.Forms.CheckBox()
        Me._various2CheckBox = New System.Windows.Forms.CheckBox()
        Me._various1CheckBox = New System.Windows.Forms.CheckBox()
        Me._eundeCheckBox = New System.Windows.Forms.CheckBox()
        Me._worker8 = New System.ComponentModel.BackgroundWorker()
        Me._worker9 = New System.ComponentModel.BackgroundWorker()
        Me._various1ListBox = New System.Windows.Forms.ListBox()
        Me._various2ListBox = New System.Windows.Forms.ListBox()
        Me._various2Label = New System.Windows.Forms.Label()
        Me._various1Label = New System.Windows.Forms.Label()
        Me._worker10 = New System.ComponentModel.BackgroundWorker()
        Me._worker11 = New System.ComponentModel.BackgroundWorker()
        Me._ownLabel = New System.Windows.Forms.Label()
        Me._ownListBox = New System.Windows.Forms.ListBox()
        Me._eundeListBox = New System.Windows.Forms.ListBox()
        Me._backup2OwnProgress = New ProgressControls.Controls.CircularProgress()
        Me._backup2Various2Progress = New ProgressControls.Controls.CircularProgress()
        Me._backup2Various1Progress = New ProgressControls.Controls.CircularProgress()
        Me._backup2EundeProgress = New ProgressControls.Controls.CircularProgress()
        Me._backup2EundeWorker = New System.ComponentModel.BackgroundWorker()
        Me._backup2EundeListBox = New System.Windows.Forms.ListBox()
        Me._eundeWorker = New System.ComponentModel.BackgroundWorker()
        Me._eundeWorkerLabel = New System.Windows.Forms.Label()
        Me._eundeBufferLabel = New System.Windows.Forms.Label()
        Me._various1Worker = New System.ComponentModel.BackgroundWorker()
        Me._various1WorkerLabel = New System.Windows.Forms.Label()
        Me._various2WorkerLabel = New System.Windows.Forms.Label()
        Me._various2BufferLabel = New System.Windows.Forms.Label()
        Me._various1BufferLabel = New System.Windows.Forms.Label()
        Me._various2Worker = New System.ComponentModel.BackgroundWorker()
        Me._ownWorker = New System.ComponentModel.BackgroundWorker()
        Me._ownWorkerLabel = New System.Windows.Forms.Label()
        Me._ownBufferLabel = New System.Windows.Forms.Label()
        Me._backup2Various1Worker = New System.ComponentModel.BackgroundWorker()
        Me._backup2Various1ListBox = New System.Windows.Forms.ListBox()
        Me._backup2Various2ListBox = New System.Windows.Forms.ListBox()
        Me._backup2Various2Worker = New System.ComponentModel.BackgroundWorker()
        Me._backup2OwnListBox = New System.Windows.Forms.ListBox()
        Me._backup2OwnWorker = New System.ComponentModel.BackgroundWorker()
        Me._adTimer = New System.Windows.Forms.Timer(Me._components)
        Me._adLabel = New System.Windows.Forms.Label()
        Me._donateMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._infoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._adPictureBox1 = New System.Windows.Forms.PictureBox()
        Me._adPictureBox2 = New System.Windows.Forms.PictureBox()
        Me._adPictureBox3 = New System.Windows.Forms.PictureBox()
        Me._adPictureBox4 = New System.Windows.Forms.PictureBox()
        Me._adLinkLabel = New System.Windows.Forms.LinkLabel()
        Me._adTextLabel = New System.Windows.Forms.Label()
        Me._adButton = New System.Windows.Forms.Button()
        Me._adPictureBox5 = New System.Windows.Forms.PictureBox()
        Me._adPictureBox6 = New System.Windows.Forms.PictureBox()
        Me._adCheckBox2 = New System.Windows.Forms.CheckBox()
        Me._adCheckBox1 = New System.Windows.Forms.CheckBox()
        Me._adPictureBox7 = New System.Windows.Forms.PictureBox()
        Me._adGroupBox = New System.Windows.Forms.GroupBox()
        Me._adInfoLabel = New System.Windows.Forms.Label()
        Me._adFooterLabel = New System.Windows.Forms.Label()
        Me._mediaWatcher = New FileWatcherManager()
        Me._mainWorker = New System.ComponentModel.BackgroundWorker()
        Me.abbrechen_button = New System.Windows.Forms.Button()
        Me.aktoy = New System.Windows.Forms.Label()
        Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker()
        Me.backu = New System.Windows.Forms.Label()
        Me.Backup_FTP = New System.Windows.Forms.CheckBox()
        Me.Backup_GITDUMP = New System.Windows.Forms.CheckBox()
        Me.Backup_Lokal = New System.Windows.Forms.CheckBox()
        Me.Backup_SVNDUMP = New System.Windows.Forms.CheckBox()
        Me.Backup_VerschlüsselnBW = New System.ComponentModel.BackgroundWorker()
        Me.backupAbbrechBtn = New System.Windows.Forms.Button()
        Me.BackupArt = New System.Windows.Forms.CheckBox()
        Me.BackupBeenden = New System.Windows.Forms.Button()
        Me.BackupIDLEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupNeuAutom = New System.Windows.Forms.CheckBox()
        Me.BackupProgressBar = New System.Windows.Forms.ProgressBar()
        Me.BackupStarten = New System.Windows.Forms.Button()
        Me.beenden_button2 = New System.Windows.Forms.Button()
        Me.BreiteOni = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.Button_Start_Backup = New System.Windows.Forms.Button()
        Me.ButtonBackupstartenProfile = New System.Windows.Forms.Button()
        Me.ButtonbackupstartenProgram = New System.Windows.Forms.Button()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.bwFolderBackup = New System.ComponentModel.BackgroundWorker()
        Me.bwFolderFileBackup = New System.ComponentModel.BackgroundWorker()
        Me.bwFTPBackup = New System.ComponentModel.BackgroundWorker()
        Me.bwMYSQLDump = New System.ComponentModel.BackgroundWorker()
        Me.CaptionLabel22 = New System.Windows.Forms.Label()
        Me.CaptionLabel23 = New System.Windows.Forms.Label()
        Me.cb_Datum = New System.Windows.Forms.CheckBox()
        Me.cb_datum_VS = New System.Windows.Forms.CheckBox()
        Me.cb_Größe = New System.Windows.Forms.CheckBox()
        Me.cbxInitialisiere = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox28 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Full_Backup_at_Sync_End = New System.Windows.Forms.CheckBox()
        Me.chk2Do_Backup_Additional_dir = New System.Windows.Forms.CheckBox()
        Me.Chkbxencrypt = New System.Windows.Forms.CheckBox()
        Me.Chkbxgenerell1000 = New System.Windows.Forms.CheckBox()
        Me.chkDoBackupGlobalMaxOnDemand = New System.Windows.Forms.CheckBox()
        Me.chkDoBackupGlobalmaxOthers = New System.Windows.Forms.CheckBox()
        Me.chkDoBackupGlobalMaxWithin14Days = New System.Windows.Forms.CheckBox()
        Me.chkdobackupinfinite = New System.Windows.Forms.CheckBox()
        Me.chkGlobalmaxBevorteststarts = New System.Windows.Forms.CheckBox()
        Me.chkGlobalmaxConsoleOutput = New System.Windows.Forms.CheckBox()
        Me.chkGlobalmaxDoDebug = New System.Windows.Forms.CheckBox()
        Me.chkGlobalmaxProgressinTitle = New System.Windows.Forms.CheckBox()
        Me.chkGlobalmaxShowControlls = New System.Windows.Forms.CheckBox()
        Me.chkPpropertiesDifferentsourcetargets = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboZeiten = New System.Windows.Forms.ComboBox()
        Me.CopyStatusLabel = New System.Windows.Forms.Label()
        Me.CountTextBox = New System.Windows.Forms.TextBox()
        Me.DateiNeukomprimieren = New System.Windows.Forms.CheckBox()
        Me.DobackupOwnCustom1 = New System.Windows.Forms.CheckBox()
        Me.DobackupOwnCustom2 = New System.Windows.Forms.CheckBox()
        Me.einstellungen_button2 = New System.Windows.Forms.Button()
        Me.encbutton = New System.Windows.Forms.CheckBox()
        Me.EnglischToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.exchange_checkbox = New System.Windows.Forms.CheckBox()
        Me.firstbackupcomplete = New System.Windows.Forms.Label()
        Me.Form1BackupZahl = New System.Windows.Forms.Label()
        Me.FS_verschlüsseln = New System.ComponentModel.BackgroundWorker()
        Me.FStimer = New System.Windows.Forms.Timer(Me._components)
        Me.FStoME_BW = New System.ComponentModel.BackgroundWorker()
        Me.FTPBackupUpload = New System.ComponentModel.BackgroundWorker()
        Me.FTPUploadBytesErstregler = New System.Windows.Forms.Label()
        Me.GermanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntegrityChecker = New System.Windows.Forms.Timer(Me._components)
        Me.job_liste = New System.Windows.Forms.ListBox()
        Me.JobStateLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label_Status = New System.Windows.Forms.Label()
        Me.Label_Translation_Sourcedrive = New System.Windows.Forms.Label()
        Me.labelBackupRunning = New System.Windows.Forms.Label()
        Me.LB_Prozessanzeige = New System.Windows.Forms.Label()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.lblstatusGroesse = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListBox()
        Me.LoadingIndicator = New ProgressControls.Controls.CircularProgress()
        Me.LogAusgabe = New System.Windows.Forms.TextBox()
        Me.lsv_exclude = New System.Windows.Forms.ListBox()
        Me.lvdirnames = New System.Windows.Forms.ListBox()
        Me.lvwJobs = New System.Windows.Forms.ListView()
        Me.MaschieneNotyIcon = New System.Windows.Forms.Label()
        Me.mastertimerlabel = New System.Windows.Forms.Label()
        Me.maxdb_checkbox = New System.Windows.Forms.CheckBox()
        Me.MaxdbWorker = New System.ComponentModel.BackgroundWorker()
        Me.ModeLabel = New System.Windows.Forms.Label()
        Me.mssql_checkbox = New System.Windows.Forms.CheckBox()
        Me.MssqlWorker = New System.ComponentModel.BackgroundWorker()
        Me.myrealbackupthread = New System.Windows.Forms.Label()
        Me.mysql_checkbox = New System.Windows.Forms.CheckBox()
        Me.MySQL_Dump = New System.Windows.Forms.CheckBox()
        Me.MysqlWorker = New System.ComponentModel.BackgroundWorker()
        Me.NextFileCheckBox = New System.Windows.Forms.CheckBox()
        Me.nudcompress = New System.Windows.Forms.NumericUpDown()
        Me.number_serverbackupversion = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown13 = New System.Windows.Forms.NumericUpDown()
        Me.omw_nachrichten = New System.Windows.Forms.Timer(Me._components)
        Me.outlook_checkbox = New System.Windows.Forms.CheckBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ServerCE = New System.Windows.Forms.Label()
        Me.Shut_Down_Actions = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.Std_Progressbarcount_var = New System.Windows.Forms.Label()
        Me.StopSignalLabel = New System.Windows.Forms.Label()
        Me.StopStateLabel = New System.Windows.Forms.Label()
        Me.StopStatusLabel = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.TabPage20 = New System.Windows.Forms.TabPage()
        Me.TabPage25 = New System.Windows.Forms.TabPage()
        Me.tbx0 = New System.Windows.Forms.TextBox()
        Me.Text12 = New System.Windows.Forms.TextBox()
        Me.Text15 = New System.Windows.Forms.TextBox()
        Me.Text23 = New System.Windows.Forms.TextBox()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Text32 = New System.Windows.Forms.TextBox()
        Me.Text41 = New System.Windows.Forms.TextBox()
        Me.Text43 = New System.Windows.Forms.TextBox()
        Me.Text51 = New System.Windows.Forms.TextBox()
        Me.Text61 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.tsmGlobalmaxCustom1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGlobalmaxCustom2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGlobalmaxOnDemand = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGlobalmaxWithin14Days = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_dateien_aktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmi_dateien_deaktivieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.txt2Additional_Maindir = New System.Windows.Forms.TextBox()
        Me.txt2Standard_MainDir = New System.Windows.Forms.TextBox()
        Me.txtGlobalInfinite_MaxFilenumbers = New System.Windows.Forms.TextBox()
        Me.txtGlobalInfinite_MaxSizeforInfinite = New System.Windows.Forms.TextBox()
        Me.txtGlobalmaxOthersDays = New System.Windows.Forms.TextBox()
        Me.txtGlobalMaxOthersMaxfilenumbers = New System.Windows.Forms.TextBox()
        Me.txtGlobalOnDemand_maxFilenumbers = New System.Windows.Forms.TextBox()
        Me.txtout = New System.Windows.Forms.TextBox()
        Me.txtreport = New System.Windows.Forms.TextBox()
        Me.txtSystemout = New System.Windows.Forms.TextBox()
        Me.UseServer = New System.Windows.Forms.Label()
        Me.value_tsmGlobalmaxWithin14Days = New System.Windows.Forms.TextBox()
        Me.watcher = New System.IO.FileSystemWatcher()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.logtext = New System.Windows.Forms.RichTextBox()
        Me.BdsNachricht = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        Me._components.Add(Me._folderDialog)
        Me._components.Add(Me._worker1)
        Me._components.Add(Me._worker2)
        Me._components.Add(Me._localWorker)
        Me._components.Add(Me._ftpWorker)
        Me._components.Add(Me._dropboxWorker)
        Me._components.Add(Me._worker3)
        Me._components.Add(Me._worker5)
        Me._components.Add(Me._handoverWatcher)
        ' The hand-over file "force" that LoadResultFile reads, in CommonApplicationData.
        Me._handoverWatcher.Path = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
        Me._handoverWatcher.Filter = "force"
        Me._handoverWatcher.EnableRaisingEvents = True
        Me._components.Add(Me._backup2Worker)
        Me._components.Add(Me._backup2FtpWorker)
        Me._components.Add(Me._backup2DropboxWorker)
        Me._components.Add(Me._backup3Worker)
        Me._components.Add(Me._worker4)
        Me._components.Add(Me._cloudmeWorker)
        Me._components.Add(Me._backup2CloudmeWorker)
        Me._components.Add(Me._worker6)
        Me._components.Add(Me._tonlineWorker)
        Me._components.Add(Me._backup2TonlineWorker)
        Me._components.Add(Me._worker7)
        Me._components.Add(Me._stratoWorker)
        Me._components.Add(Me._backup2StratoWorker)
        Me._components.Add(Me._worker8)
        Me._components.Add(Me._worker9)
        Me._components.Add(Me._worker10)
        Me._components.Add(Me._worker11)
        Me._components.Add(Me._backup2EundeWorker)
        Me._components.Add(Me._eundeWorker)
        Me._components.Add(Me._various1Worker)
        Me._components.Add(Me._various2Worker)
        Me._components.Add(Me._ownWorker)
        Me._components.Add(Me._backup2Various1Worker)
        Me._components.Add(Me._backup2Various2Worker)
        Me._components.Add(Me._backup2OwnWorker)
        Me._components.Add(Me._mainWorker)
        Me._components.Add(Me.BackgroundWorker4)
        Me._components.Add(Me.Backup_VerschlüsselnBW)
        Me._components.Add(Me.bw)
        Me._components.Add(Me.bwFolderBackup)
        Me._components.Add(Me.bwFolderFileBackup)
        Me._components.Add(Me.bwFTPBackup)
        Me._components.Add(Me.bwMYSQLDump)
        Me._components.Add(Me.FS_verschlüsseln)
        Me._components.Add(Me.FStoME_BW)
        Me._components.Add(Me.FTPBackupUpload)
        Me._components.Add(Me.MaxdbWorker)
        Me._components.Add(Me.MssqlWorker)
        Me._components.Add(Me.MysqlWorker)
        Me._components.Add(Me.watcher)
        Me._worker1.WorkerReportsProgress = True
        Me._worker1.WorkerSupportsCancellation = True
        Me._worker2.WorkerReportsProgress = True
        Me._worker2.WorkerSupportsCancellation = True
        Me._localWorker.WorkerReportsProgress = True
        Me._localWorker.WorkerSupportsCancellation = True
        Me._ftpWorker.WorkerReportsProgress = True
        Me._ftpWorker.WorkerSupportsCancellation = True
        Me._dropboxWorker.WorkerReportsProgress = True
        Me._dropboxWorker.WorkerSupportsCancellation = True
        Me._worker3.WorkerReportsProgress = True
        Me._worker3.WorkerSupportsCancellation = True
        Me._worker5.WorkerReportsProgress = True
        Me._worker5.WorkerSupportsCancellation = True
        Me._backup2Worker.WorkerReportsProgress = True
        Me._backup2Worker.WorkerSupportsCancellation = True
        Me._backup2FtpWorker.WorkerReportsProgress = True
        Me._backup2FtpWorker.WorkerSupportsCancellation = True
        Me._backup2DropboxWorker.WorkerReportsProgress = True
        Me._backup2DropboxWorker.WorkerSupportsCancellation = True
        Me._backup3Worker.WorkerReportsProgress = True
        Me._backup3Worker.WorkerSupportsCancellation = True
        Me._worker4.WorkerReportsProgress = True
        Me._worker4.WorkerSupportsCancellation = True
        Me._cloudmeWorker.WorkerReportsProgress = True
        Me._cloudmeWorker.WorkerSupportsCancellation = True
        Me._backup2CloudmeWorker.WorkerReportsProgress = True
        Me._backup2CloudmeWorker.WorkerSupportsCancellation = True
        Me._worker6.WorkerReportsProgress = True
        Me._worker6.WorkerSupportsCancellation = True
        Me._tonlineWorker.WorkerReportsProgress = True
        Me._tonlineWorker.WorkerSupportsCancellation = True
        Me._backup2TonlineWorker.WorkerReportsProgress = True
        Me._backup2TonlineWorker.WorkerSupportsCancellation = True
        Me._worker7.WorkerReportsProgress = True
        Me._worker7.WorkerSupportsCancellation = True
        Me._stratoWorker.WorkerReportsProgress = True
        Me._stratoWorker.WorkerSupportsCancellation = True
        Me._backup2StratoWorker.WorkerReportsProgress = True
        Me._backup2StratoWorker.WorkerSupportsCancellation = True
        Me._worker8.WorkerReportsProgress = True
        Me._worker8.WorkerSupportsCancellation = True
        Me._worker9.WorkerReportsProgress = True
        Me._worker9.WorkerSupportsCancellation = True
        Me._worker10.WorkerReportsProgress = True
        Me._worker10.WorkerSupportsCancellation = True
        Me._worker11.WorkerReportsProgress = True
        Me._worker11.WorkerSupportsCancellation = True
        Me._backup2EundeWorker.WorkerReportsProgress = True
        Me._backup2EundeWorker.WorkerSupportsCancellation = True
        Me._eundeWorker.WorkerReportsProgress = True
        Me._eundeWorker.WorkerSupportsCancellation = True
        Me._various1Worker.WorkerReportsProgress = True
        Me._various1Worker.WorkerSupportsCancellation = True
        Me._various2Worker.WorkerReportsProgress = True
        Me._various2Worker.WorkerSupportsCancellation = True
        Me._ownWorker.WorkerReportsProgress = True
        Me._ownWorker.WorkerSupportsCancellation = True
        Me._backup2Various1Worker.WorkerReportsProgress = True
        Me._backup2Various1Worker.WorkerSupportsCancellation = True
        Me._backup2Various2Worker.WorkerReportsProgress = True
        Me._backup2Various2Worker.WorkerSupportsCancellation = True
        Me._backup2OwnWorker.WorkerReportsProgress = True
        Me._backup2OwnWorker.WorkerSupportsCancellation = True
        Me._mainWorker.WorkerReportsProgress = True
        Me._mainWorker.WorkerSupportsCancellation = True
        Me.BackgroundWorker4.WorkerReportsProgress = True
        Me.BackgroundWorker4.WorkerSupportsCancellation = True
        Me.Backup_VerschlüsselnBW.WorkerReportsProgress = True
        Me.Backup_VerschlüsselnBW.WorkerSupportsCancellation = True
        Me.bw.WorkerReportsProgress = True
        Me.bw.WorkerSupportsCancellation = True
        Me.bwFolderBackup.WorkerReportsProgress = True
        Me.bwFolderBackup.WorkerSupportsCancellation = True
        Me.bwFolderFileBackup.WorkerReportsProgress = True
        Me.bwFolderFileBackup.WorkerSupportsCancellation = True
        Me.bwFTPBackup.WorkerReportsProgress = True
        Me.bwFTPBackup.WorkerSupportsCancellation = True
        Me.bwMYSQLDump.WorkerReportsProgress = True
        Me.bwMYSQLDump.WorkerSupportsCancellation = True
        Me.FS_verschlüsseln.WorkerReportsProgress = True
        Me.FS_verschlüsseln.WorkerSupportsCancellation = True
        Me.FStoME_BW.WorkerReportsProgress = True
        Me.FStoME_BW.WorkerSupportsCancellation = True
        Me.FTPBackupUpload.WorkerReportsProgress = True
        Me.FTPBackupUpload.WorkerSupportsCancellation = True
        Me.MaxdbWorker.WorkerReportsProgress = True
        Me.MaxdbWorker.WorkerSupportsCancellation = True
        Me.MssqlWorker.WorkerReportsProgress = True
        Me.MssqlWorker.WorkerSupportsCancellation = True
        Me.MysqlWorker.WorkerReportsProgress = True
        Me.MysqlWorker.WorkerSupportsCancellation = True
        Me._trayIcon.Icon = System.Drawing.SystemIcons.Application
        Me._trayIcon.ContextMenuStrip = Me._trayContextMenu
        Me._trayIcon.Visible = True
        Me._trayContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._traySettingsMenuItem, Me._exitMenuItem, Me._watchMenuItem, Me._fullBackupMenuItem, Me._incrementalBackupMenuItem, Me._cancelBackupMenuItem, Me._showMenuItem})
        Me._listContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._addMenuItem, Me._deleteMenuItem})
        Me._sourceListBox.ContextMenuStrip = Me._listContextMenu
        Me._addMenuItem.Name = "addMenuItem"
        Me._addMenuItem.AutoSize = False
        Me._addMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._deleteMenuItem.Name = "deleteMenuItem"
        Me._deleteMenuItem.AutoSize = False
        Me._deleteMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._settingsMenuItem.Name = "settingsMenuItem"
        Me._settingsMenuItem.AutoSize = False
        Me._settingsMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._traySettingsMenuItem.Name = "traySettingsMenuItem"
        Me._traySettingsMenuItem.AutoSize = False
        Me._traySettingsMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._exitMenuItem.Name = "exitMenuItem"
        Me._exitMenuItem.AutoSize = False
        Me._exitMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._watchMenuItem.Name = "watchMenuItem"
        Me._watchMenuItem.AutoSize = False
        Me._watchMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._fullBackupMenuItem.Name = "fullBackupMenuItem"
        Me._fullBackupMenuItem.AutoSize = False
        Me._fullBackupMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._incrementalBackupMenuItem.Name = "incrementalBackupMenuItem"
        Me._incrementalBackupMenuItem.AutoSize = False
        Me._incrementalBackupMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._cancelBackupMenuItem.Name = "cancelBackupMenuItem"
        Me._cancelBackupMenuItem.AutoSize = False
        Me._cancelBackupMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._showMenuItem.Name = "showMenuItem"
        Me._showMenuItem.AutoSize = False
        Me._showMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._extraMenuItem.Name = "extraMenuItem"
        Me._extraMenuItem.AutoSize = False
        Me._extraMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._repairMenuItem.Name = "repairMenuItem"
        Me._repairMenuItem.AutoSize = False
        Me._repairMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._logMenuItem.Name = "logMenuItem"
        Me._logMenuItem.AutoSize = False
        Me._logMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._wizardMenuItem.Name = "wizardMenuItem"
        Me._wizardMenuItem.AutoSize = False
        Me._wizardMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._decryptMenuItem.Name = "decryptMenuItem"
        Me._decryptMenuItem.AutoSize = False
        Me._decryptMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._settings2MenuItem.Name = "settings2MenuItem"
        Me._settings2MenuItem.AutoSize = False
        Me._settings2MenuItem.Size = New System.Drawing.Size(60, 20)
        Me._donateMenuItem.Name = "donateMenuItem"
        Me._donateMenuItem.AutoSize = False
        Me._donateMenuItem.Size = New System.Drawing.Size(60, 20)
        Me._infoMenuItem.Name = "infoMenuItem"
        Me._infoMenuItem.AutoSize = False
        Me._infoMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.BackupIDLEToolStripMenuItem.Name = "BackupIDLEToolStripMenuItem"
        Me.BackupIDLEToolStripMenuItem.AutoSize = False
        Me.BackupIDLEToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.EnglischToolStripMenuItem.Name = "EnglischToolStripMenuItem"
        Me.EnglischToolStripMenuItem.CheckOnClick = True
        Me.EnglischToolStripMenuItem.AutoSize = False
        Me.EnglischToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.GermanToolStripMenuItem.Name = "GermanToolStripMenuItem"
        Me.GermanToolStripMenuItem.CheckOnClick = True
        Me.GermanToolStripMenuItem.AutoSize = False
        Me.GermanToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.tsmGlobalmaxCustom1.Name = "tsmGlobalmaxCustom1"
        Me.tsmGlobalmaxCustom1.AutoSize = False
        Me.tsmGlobalmaxCustom1.Size = New System.Drawing.Size(60, 20)
        Me.tsmGlobalmaxCustom2.Name = "tsmGlobalmaxCustom2"
        Me.tsmGlobalmaxCustom2.AutoSize = False
        Me.tsmGlobalmaxCustom2.Size = New System.Drawing.Size(60, 20)
        Me.tsmGlobalmaxOnDemand.Name = "tsmGlobalmaxOnDemand"
        Me.tsmGlobalmaxOnDemand.AutoSize = False
        Me.tsmGlobalmaxOnDemand.Size = New System.Drawing.Size(60, 20)
        Me.tsmGlobalmaxWithin14Days.Name = "tsmGlobalmaxWithin14Days"
        Me.tsmGlobalmaxWithin14Days.AutoSize = False
        Me.tsmGlobalmaxWithin14Days.Size = New System.Drawing.Size(60, 20)
        Me.tsmi_dateien_aktivieren.Name = "tsmi_dateien_aktivieren"
        Me.tsmi_dateien_aktivieren.CheckOnClick = True
        Me.tsmi_dateien_aktivieren.AutoSize = False
        Me.tsmi_dateien_aktivieren.Size = New System.Drawing.Size(60, 20)
        Me.tsmi_dateien_deaktivieren.Name = "tsmi_dateien_deaktivieren"
        Me.tsmi_dateien_deaktivieren.CheckOnClick = True
        Me.tsmi_dateien_deaktivieren.AutoSize = False
        Me.tsmi_dateien_deaktivieren.Size = New System.Drawing.Size(60, 20)
        Me._mainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._settingsMenuItem, Me._extraMenuItem, Me._repairMenuItem, Me._logMenuItem, Me._wizardMenuItem, Me._decryptMenuItem, Me._settings2MenuItem, Me._donateMenuItem, Me._infoMenuItem, Me.BackupIDLEToolStripMenuItem, Me.EnglischToolStripMenuItem, Me.GermanToolStripMenuItem, Me.tsmGlobalmaxCustom1, Me.tsmGlobalmaxCustom2, Me.tsmGlobalmaxOnDemand, Me.tsmGlobalmaxWithin14Days, Me.tsmi_dateien_aktivieren, Me.tsmi_dateien_deaktivieren})
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage19, Me.TabPage20, Me.TabPage25})
        Me._headerLabel.Name = "headerLabel"
        Me._headerLabel.Location = New System.Drawing.Point(10, 40)
        Me._headerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._headerLabel.AutoSize = False
        Me._headerLabel.Size = New System.Drawing.Size(150, 24)
        Me._startButton.Name = "startButton"
        Me._startButton.Location = New System.Drawing.Point(166, 40)
        Me._startButton.Size = New System.Drawing.Size(150, 24)
        Me._pathTextBox.Name = "pathTextBox"
        Me._pathTextBox.Location = New System.Drawing.Point(322, 40)
        Me._pathTextBox.Size = New System.Drawing.Size(150, 24)
        Me._pathLabel.Name = "pathLabel"
        Me._pathLabel.Location = New System.Drawing.Point(478, 40)
        Me._pathLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._pathLabel.AutoSize = False
        Me._pathLabel.Size = New System.Drawing.Size(150, 24)
        Me._sourceListBox.Name = "sourceListBox"
        Me._sourceListBox.Location = New System.Drawing.Point(634, 40)
        Me._sourceListBox.Size = New System.Drawing.Size(150, 70)
        Me._sizeLabel.Name = "sizeLabel"
        Me._sizeLabel.Location = New System.Drawing.Point(790, 40)
        Me._sizeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._sizeLabel.AutoSize = False
        Me._sizeLabel.Size = New System.Drawing.Size(150, 24)
        Me._ftpCheckBox.Name = "ftpCheckBox"
        Me._ftpCheckBox.Location = New System.Drawing.Point(946, 40)
        Me._ftpCheckBox.Size = New System.Drawing.Size(150, 24)
        Me._localCheckBox.Name = "localCheckBox"
        Me._localCheckBox.Location = New System.Drawing.Point(10, 116)
        Me._localCheckBox.Size = New System.Drawing.Size(150, 24)
        Me._targetGroupBox.Name = "targetGroupBox"
        Me._targetGroupBox.Location = New System.Drawing.Point(166, 116)
        Me._targetGroupBox.Size = New System.Drawing.Size(150, 70)
        Me._scheduleLabel.Name = "scheduleLabel"
        Me._scheduleLabel.Location = New System.Drawing.Point(322, 116)
        Me._scheduleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._scheduleLabel.AutoSize = False
        Me._scheduleLabel.Size = New System.Drawing.Size(150, 24)
        Me._fileLabel.Name = "fileLabel"
        Me._fileLabel.Location = New System.Drawing.Point(478, 116)
        Me._fileLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._fileLabel.AutoSize = False
        Me._fileLabel.Size = New System.Drawing.Size(150, 24)
        Me._progressBar.Name = "progressBar"
        Me._progressBar.Location = New System.Drawing.Point(634, 116)
        Me._progressBar.Size = New System.Drawing.Size(150, 24)
        Me._workerLabel.Name = "workerLabel"
        Me._workerLabel.Location = New System.Drawing.Point(790, 116)
        Me._workerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._workerLabel.AutoSize = False
        Me._workerLabel.Size = New System.Drawing.Size(150, 24)
        Me._action2Button.Name = "action2Button"
        Me._action2Button.Location = New System.Drawing.Point(946, 116)
        Me._action2Button.Size = New System.Drawing.Size(150, 24)
        Me._ftpListBox.Name = "ftpListBox"
        Me._ftpListBox.Location = New System.Drawing.Point(10, 192)
        Me._ftpListBox.Size = New System.Drawing.Size(150, 70)
        Me._action4Button.Name = "action4Button"
        Me._action4Button.Location = New System.Drawing.Point(166, 192)
        Me._action4Button.Size = New System.Drawing.Size(150, 24)
        Me._bufferLabel.Name = "bufferLabel"
        Me._bufferLabel.Location = New System.Drawing.Point(322, 192)
        Me._bufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._bufferLabel.AutoSize = False
        Me._bufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._localListBox.Name = "localListBox"
        Me._localListBox.Location = New System.Drawing.Point(478, 192)
        Me._localListBox.Size = New System.Drawing.Size(150, 70)
        Me._action3Button.Name = "action3Button"
        Me._action3Button.Location = New System.Drawing.Point(634, 192)
        Me._action3Button.Size = New System.Drawing.Size(150, 24)
        Me._abortLabel.Name = "abortLabel"
        Me._abortLabel.Location = New System.Drawing.Point(790, 192)
        Me._abortLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._abortLabel.AutoSize = False
        Me._abortLabel.Size = New System.Drawing.Size(150, 24)
        Me._elapsedLabel.Name = "elapsedLabel"
        Me._elapsedLabel.Location = New System.Drawing.Point(946, 192)
        Me._elapsedLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._elapsedLabel.AutoSize = False
        Me._elapsedLabel.Size = New System.Drawing.Size(150, 24)
        Me._localLabel.Name = "localLabel"
        Me._localLabel.Location = New System.Drawing.Point(10, 268)
        Me._localLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._localLabel.AutoSize = False
        Me._localLabel.Size = New System.Drawing.Size(150, 24)
        Me._incrementalLabel.Name = "incrementalLabel"
        Me._incrementalLabel.Location = New System.Drawing.Point(166, 268)
        Me._incrementalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._incrementalLabel.AutoSize = False
        Me._incrementalLabel.Size = New System.Drawing.Size(150, 24)
        Me._progressBar2.Name = "progressBar2"
        Me._progressBar2.Location = New System.Drawing.Point(322, 268)
        Me._progressBar2.Size = New System.Drawing.Size(150, 24)
        Me._sleepLabel.Name = "sleepLabel"
        Me._sleepLabel.Location = New System.Drawing.Point(478, 268)
        Me._sleepLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._sleepLabel.AutoSize = False
        Me._sleepLabel.Size = New System.Drawing.Size(150, 24)
        Me._dropboxCheckBox.Name = "dropboxCheckBox"
        Me._dropboxCheckBox.Location = New System.Drawing.Point(634, 268)
        Me._dropboxCheckBox.Size = New System.Drawing.Size(150, 24)
        Me._progressBar3.Name = "progressBar3"
        Me._progressBar3.Location = New System.Drawing.Point(790, 268)
        Me._progressBar3.Size = New System.Drawing.Size(150, 24)
        Me._dropboxInfoLabel.Name = "dropboxInfoLabel"
        Me._dropboxInfoLabel.Location = New System.Drawing.Point(946, 268)
        Me._dropboxInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._dropboxInfoLabel.AutoSize = False
        Me._dropboxInfoLabel.Size = New System.Drawing.Size(150, 24)
        Me._dropboxLabel.Name = "dropboxLabel"
        Me._dropboxLabel.Location = New System.Drawing.Point(10, 298)
        Me._dropboxLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._dropboxLabel.AutoSize = False
        Me._dropboxLabel.Size = New System.Drawing.Size(150, 24)
        Me._action5Button.Name = "action5Button"
        Me._action5Button.Location = New System.Drawing.Point(166, 298)
        Me._action5Button.Size = New System.Drawing.Size(150, 24)
        Me._dropboxWorkerLabel.Name = "dropboxWorkerLabel"
        Me._dropboxWorkerLabel.Location = New System.Drawing.Point(322, 298)
        Me._dropboxWorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._dropboxWorkerLabel.AutoSize = False
        Me._dropboxWorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._ftpWorkerLabel.Name = "ftpWorkerLabel"
        Me._ftpWorkerLabel.Location = New System.Drawing.Point(478, 298)
        Me._ftpWorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._ftpWorkerLabel.AutoSize = False
        Me._ftpWorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._localWorkerLabel.Name = "localWorkerLabel"
        Me._localWorkerLabel.Location = New System.Drawing.Point(634, 298)
        Me._localWorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._localWorkerLabel.AutoSize = False
        Me._localWorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._dropboxListBox.Name = "dropboxListBox"
        Me._dropboxListBox.Location = New System.Drawing.Point(790, 298)
        Me._dropboxListBox.Size = New System.Drawing.Size(150, 70)
        Me._dropboxBufferLabel.Name = "dropboxBufferLabel"
        Me._dropboxBufferLabel.Location = New System.Drawing.Point(946, 298)
        Me._dropboxBufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._dropboxBufferLabel.AutoSize = False
        Me._dropboxBufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._ftpBufferLabel.Name = "ftpBufferLabel"
        Me._ftpBufferLabel.Location = New System.Drawing.Point(10, 374)
        Me._ftpBufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._ftpBufferLabel.AutoSize = False
        Me._ftpBufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._ftpInfoLabel.Name = "ftpInfoLabel"
        Me._ftpInfoLabel.Location = New System.Drawing.Point(166, 374)
        Me._ftpInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._ftpInfoLabel.AutoSize = False
        Me._ftpInfoLabel.Size = New System.Drawing.Size(150, 24)
        Me._compressionSizeLabel.Name = "compressionSizeLabel"
        Me._compressionSizeLabel.Location = New System.Drawing.Point(322, 374)
        Me._compressionSizeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._compressionSizeLabel.AutoSize = False
        Me._compressionSizeLabel.Size = New System.Drawing.Size(150, 24)
        Me._action10Button.Name = "action10Button"
        Me._action10Button.Location = New System.Drawing.Point(478, 374)
        Me._action10Button.Size = New System.Drawing.Size(150, 24)
        Me._ftpProgress.Name = "ftpProgress"
        Me._ftpProgress.Location = New System.Drawing.Point(634, 374)
        Me._ftpProgress.Size = New System.Drawing.Size(40, 40)
        Me._localProgress.Name = "localProgress"
        Me._localProgress.Location = New System.Drawing.Point(680, 374)
        Me._localProgress.Size = New System.Drawing.Size(40, 40)
        Me._dropboxProgress.Name = "dropboxProgress"
        Me._dropboxProgress.Location = New System.Drawing.Point(726, 374)
        Me._dropboxProgress.Size = New System.Drawing.Size(40, 40)
        Me._backup2GroupBox.Name = "backup2GroupBox"
        Me._backup2GroupBox.Location = New System.Drawing.Point(772, 374)
        Me._backup2GroupBox.Size = New System.Drawing.Size(150, 70)
        Me._backup2Progress.Name = "backup2Progress"
        Me._backup2Progress.Location = New System.Drawing.Point(928, 374)
        Me._backup2Progress.Size = New System.Drawing.Size(40, 40)
        Me._backup2TimeLabel.Name = "backup2TimeLabel"
        Me._backup2TimeLabel.Location = New System.Drawing.Point(974, 374)
        Me._backup2TimeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._backup2TimeLabel.AutoSize = False
        Me._backup2TimeLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2TitleLabel.Name = "backup2TitleLabel"
        Me._backup2TitleLabel.Location = New System.Drawing.Point(10, 450)
        Me._backup2TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._backup2TitleLabel.AutoSize = False
        Me._backup2TitleLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2SubtitleLabel.Name = "backup2SubtitleLabel"
        Me._backup2SubtitleLabel.Location = New System.Drawing.Point(166, 450)
        Me._backup2SubtitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._backup2SubtitleLabel.AutoSize = False
        Me._backup2SubtitleLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2TargetLabel.Name = "backup2TargetLabel"
        Me._backup2TargetLabel.Location = New System.Drawing.Point(322, 450)
        Me._backup2TargetLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._backup2TargetLabel.AutoSize = False
        Me._backup2TargetLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2PathLabel.Name = "backup2PathLabel"
        Me._backup2PathLabel.Location = New System.Drawing.Point(478, 450)
        Me._backup2PathLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._backup2PathLabel.AutoSize = False
        Me._backup2PathLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2DropboxProgress.Name = "backup2DropboxProgress"
        Me._backup2DropboxProgress.Location = New System.Drawing.Point(634, 450)
        Me._backup2DropboxProgress.Size = New System.Drawing.Size(40, 40)
        Me._backup2FtpProgress.Name = "backup2FtpProgress"
        Me._backup2FtpProgress.Location = New System.Drawing.Point(680, 450)
        Me._backup2FtpProgress.Size = New System.Drawing.Size(40, 40)
        Me._backup2FtpListBox.Name = "backup2FtpListBox"
        Me._backup2FtpListBox.Location = New System.Drawing.Point(726, 450)
        Me._backup2FtpListBox.Size = New System.Drawing.Size(150, 70)
        Me._backup2DropboxListBox.Name = "backup2DropboxListBox"
        Me._backup2DropboxListBox.Location = New System.Drawing.Point(882, 450)
        Me._backup2DropboxListBox.Size = New System.Drawing.Size(150, 70)
        Me._mediaLabel.Name = "mediaLabel"
        Me._mediaLabel.Location = New System.Drawing.Point(1038, 450)
        Me._mediaLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._mediaLabel.AutoSize = False
        Me._mediaLabel.Size = New System.Drawing.Size(150, 24)
        Me._usbLabel.Name = "usbLabel"
        Me._usbLabel.Location = New System.Drawing.Point(10, 526)
        Me._usbLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._usbLabel.AutoSize = False
        Me._usbLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup3ListBox.Name = "backup3ListBox"
        Me._backup3ListBox.Location = New System.Drawing.Point(166, 526)
        Me._backup3ListBox.Size = New System.Drawing.Size(150, 70)
        Me._mainProgress.Name = "mainProgress"
        Me._mainProgress.Location = New System.Drawing.Point(322, 526)
        Me._mainProgress.Size = New System.Drawing.Size(40, 40)
        Me._mainStatusLabel.Name = "mainStatusLabel"
        Me._mainStatusLabel.Location = New System.Drawing.Point(368, 526)
        Me._mainStatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._mainStatusLabel.AutoSize = False
        Me._mainStatusLabel.Size = New System.Drawing.Size(150, 24)
        Me._scheduleTitleLabel.Name = "scheduleTitleLabel"
        Me._scheduleTitleLabel.Location = New System.Drawing.Point(524, 526)
        Me._scheduleTitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._scheduleTitleLabel.AutoSize = False
        Me._scheduleTitleLabel.Size = New System.Drawing.Size(150, 24)
        Me._pathInfoLabel.Name = "pathInfoLabel"
        Me._pathInfoLabel.Location = New System.Drawing.Point(680, 526)
        Me._pathInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._pathInfoLabel.AutoSize = False
        Me._pathInfoLabel.Size = New System.Drawing.Size(150, 24)
        Me._sonLabel.Name = "sonLabel"
        Me._sonLabel.Location = New System.Drawing.Point(836, 526)
        Me._sonLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._sonLabel.AutoSize = False
        Me._sonLabel.Size = New System.Drawing.Size(150, 24)
        Me._samLabel.Name = "samLabel"
        Me._samLabel.Location = New System.Drawing.Point(992, 526)
        Me._samLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._samLabel.AutoSize = False
        Me._samLabel.Size = New System.Drawing.Size(150, 24)
        Me._freLabel.Name = "freLabel"
        Me._freLabel.Location = New System.Drawing.Point(10, 602)
        Me._freLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._freLabel.AutoSize = False
        Me._freLabel.Size = New System.Drawing.Size(150, 24)
        Me._donLabel.Name = "donLabel"
        Me._donLabel.Location = New System.Drawing.Point(166, 602)
        Me._donLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._donLabel.AutoSize = False
        Me._donLabel.Size = New System.Drawing.Size(150, 24)
        Me._mitLabel.Name = "mitLabel"
        Me._mitLabel.Location = New System.Drawing.Point(322, 602)
        Me._mitLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._mitLabel.AutoSize = False
        Me._mitLabel.Size = New System.Drawing.Size(150, 24)
        Me._dieLabel.Name = "dieLabel"
        Me._dieLabel.Location = New System.Drawing.Point(478, 602)
        Me._dieLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._dieLabel.AutoSize = False
        Me._dieLabel.Size = New System.Drawing.Size(150, 24)
        Me._monLabel.Name = "monLabel"
        Me._monLabel.Location = New System.Drawing.Point(634, 602)
        Me._monLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._monLabel.AutoSize = False
        Me._monLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup3IncrementalLabel.Name = "backup3IncrementalLabel"
        Me._backup3IncrementalLabel.Location = New System.Drawing.Point(790, 602)
        Me._backup3IncrementalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._backup3IncrementalLabel.AutoSize = False
        Me._backup3IncrementalLabel.Size = New System.Drawing.Size(150, 24)
        Me._cloudmeCheckBox.Name = "cloudmeCheckBox"
        Me._cloudmeCheckBox.Location = New System.Drawing.Point(946, 602)
        Me._cloudmeCheckBox.Size = New System.Drawing.Size(150, 24)
        Me._progressBar4.Name = "progressBar4"
        Me._progressBar4.Location = New System.Drawing.Point(10, 632)
        Me._progressBar4.Size = New System.Drawing.Size(150, 24)
        Me._cloudmeInfoLabel.Name = "cloudmeInfoLabel"
        Me._cloudmeInfoLabel.Location = New System.Drawing.Point(166, 632)
        Me._cloudmeInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cloudmeInfoLabel.AutoSize = False
        Me._cloudmeInfoLabel.Size = New System.Drawing.Size(150, 24)
        Me._cloudmeLabel.Name = "cloudmeLabel"
        Me._cloudmeLabel.Location = New System.Drawing.Point(322, 632)
        Me._cloudmeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cloudmeLabel.AutoSize = False
        Me._cloudmeLabel.Size = New System.Drawing.Size(150, 24)
        Me._cloudmeProgress.Name = "cloudmeProgress"
        Me._cloudmeProgress.Location = New System.Drawing.Point(478, 632)
        Me._cloudmeProgress.Size = New System.Drawing.Size(40, 40)
        Me._cloudmeListBox.Name = "cloudmeListBox"
        Me._cloudmeListBox.Location = New System.Drawing.Point(524, 632)
        Me._cloudmeListBox.Size = New System.Drawing.Size(150, 70)
        Me._cloudmeWorkerLabel.Name = "cloudmeWorkerLabel"
        Me._cloudmeWorkerLabel.Location = New System.Drawing.Point(680, 632)
        Me._cloudmeWorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cloudmeWorkerLabel.AutoSize = False
        Me._cloudmeWorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._cloudmeBufferLabel.Name = "cloudmeBufferLabel"
        Me._cloudmeBufferLabel.Location = New System.Drawing.Point(836, 632)
        Me._cloudmeBufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cloudmeBufferLabel.AutoSize = False
        Me._cloudmeBufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2CloudmeProgress.Name = "backup2CloudmeProgress"
        Me._backup2CloudmeProgress.Location = New System.Drawing.Point(992, 632)
        Me._backup2CloudmeProgress.Size = New System.Drawing.Size(40, 40)
        Me._backup2CloudmeListBox.Name = "backup2CloudmeListBox"
        Me._backup2CloudmeListBox.Location = New System.Drawing.Point(1038, 632)
        Me._backup2CloudmeListBox.Size = New System.Drawing.Size(150, 70)
        Me._progressBar5.Name = "progressBar5"
        Me._progressBar5.Location = New System.Drawing.Point(10, 708)
        Me._progressBar5.Size = New System.Drawing.Size(150, 24)
        Me._progressInfoLabel.Name = "progressInfoLabel"
        Me._progressInfoLabel.Location = New System.Drawing.Point(166, 708)
        Me._progressInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._progressInfoLabel.AutoSize = False
        Me._progressInfoLabel.Size = New System.Drawing.Size(150, 24)
        Me._tonlineLabel.Name = "tonlineLabel"
        Me._tonlineLabel.Location = New System.Drawing.Point(322, 708)
        Me._tonlineLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._tonlineLabel.AutoSize = False
        Me._tonlineLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2TonlineProgress.Name = "backup2TonlineProgress"
        Me._backup2TonlineProgress.Location = New System.Drawing.Point(478, 708)
        Me._backup2TonlineProgress.Size = New System.Drawing.Size(40, 40)
        Me._tonlineProgress.Name = "tonlineProgress"
        Me._tonlineProgress.Location = New System.Drawing.Point(524, 708)
        Me._tonlineProgress.Size = New System.Drawing.Size(40, 40)
        Me._tonlineCheckBox.Name = "tonlineCheckBox"
        Me._tonlineCheckBox.Location = New System.Drawing.Point(570, 708)
        Me._tonlineCheckBox.Size = New System.Drawing.Size(150, 24)
        Me._tonlineListBox.Name = "tonlineListBox"
        Me._tonlineListBox.Location = New System.Drawing.Point(726, 708)
        Me._tonlineListBox.Size = New System.Drawing.Size(150, 70)
        Me._tonlineWorkerLabel.Name = "tonlineWorkerLabel"
        Me._tonlineWorkerLabel.Location = New System.Drawing.Point(882, 708)
        Me._tonlineWorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._tonlineWorkerLabel.AutoSize = False
        Me._tonlineWorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._tonlineBufferLabel.Name = "tonlineBufferLabel"
        Me._tonlineBufferLabel.Location = New System.Drawing.Point(1038, 708)
        Me._tonlineBufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._tonlineBufferLabel.AutoSize = False
        Me._tonlineBufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2TonlineListBox.Name = "backup2TonlineListBox"
        Me._backup2TonlineListBox.Location = New System.Drawing.Point(10, 784)
        Me._backup2TonlineListBox.Size = New System.Drawing.Size(150, 70)
        Me._logoPictureBox.Name = "logoPictureBox"
        Me._logoPictureBox.Location = New System.Drawing.Point(166, 784)
        Me._logoPictureBox.Size = New System.Drawing.Size(150, 70)
        Me._progressBar6.Name = "progressBar6"
        Me._progressBar6.Location = New System.Drawing.Point(322, 784)
        Me._progressBar6.Size = New System.Drawing.Size(150, 24)
        Me._versionLabel.Name = "versionLabel"
        Me._versionLabel.Location = New System.Drawing.Point(478, 784)
        Me._versionLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._versionLabel.AutoSize = False
        Me._versionLabel.Size = New System.Drawing.Size(150, 24)
        Me._progressBar7.Name = "progressBar7"
        Me._progressBar7.Location = New System.Drawing.Point(634, 784)
        Me._progressBar7.Size = New System.Drawing.Size(150, 24)
        Me._statusInfoLabel.Name = "statusInfoLabel"
        Me._statusInfoLabel.Location = New System.Drawing.Point(790, 784)
        Me._statusInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._statusInfoLabel.AutoSize = False
        Me._statusInfoLabel.Size = New System.Drawing.Size(150, 24)
        Me._progressBar8.Name = "progressBar8"
        Me._progressBar8.Location = New System.Drawing.Point(946, 784)
        Me._progressBar8.Size = New System.Drawing.Size(150, 24)
        Me._speedLabel.Name = "speedLabel"
        Me._speedLabel.Location = New System.Drawing.Point(10, 860)
        Me._speedLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._speedLabel.AutoSize = False
        Me._speedLabel.Size = New System.Drawing.Size(150, 24)
        Me._progressBar9.Name = "progressBar9"
        Me._progressBar9.Location = New System.Drawing.Point(166, 860)
        Me._progressBar9.Size = New System.Drawing.Size(150, 24)
        Me._remainingLabel.Name = "remainingLabel"
        Me._remainingLabel.Location = New System.Drawing.Point(322, 860)
        Me._remainingLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._remainingLabel.AutoSize = False
        Me._remainingLabel.Size = New System.Drawing.Size(150, 24)
        Me._progressBar10.Name = "progressBar10"
        Me._progressBar10.Location = New System.Drawing.Point(478, 860)
        Me._progressBar10.Size = New System.Drawing.Size(150, 24)
        Me._totalLabel.Name = "totalLabel"
        Me._totalLabel.Location = New System.Drawing.Point(634, 860)
        Me._totalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._totalLabel.AutoSize = False
        Me._totalLabel.Size = New System.Drawing.Size(150, 24)
        Me._stratoProgress.Name = "stratoProgress"
        Me._stratoProgress.Location = New System.Drawing.Point(790, 860)
        Me._stratoProgress.Size = New System.Drawing.Size(40, 40)
        Me._eundeProgress.Name = "eundeProgress"
        Me._eundeProgress.Location = New System.Drawing.Point(836, 860)
        Me._eundeProgress.Size = New System.Drawing.Size(40, 40)
        Me._various1Progress.Name = "various1Progress"
        Me._various1Progress.Location = New System.Drawing.Point(882, 860)
        Me._various1Progress.Size = New System.Drawing.Size(40, 40)
        Me._various2Progress.Name = "various2Progress"
        Me._various2Progress.Location = New System.Drawing.Point(928, 860)
        Me._various2Progress.Size = New System.Drawing.Size(40, 40)
        Me._ownProgress.Name = "ownProgress"
        Me._ownProgress.Location = New System.Drawing.Point(974, 860)
        Me._ownProgress.Size = New System.Drawing.Size(40, 40)
        Me._stratoLogoPictureBox.Name = "stratoLogoPictureBox"
        Me._stratoLogoPictureBox.Location = New System.Drawing.Point(1020, 860)
        Me._stratoLogoPictureBox.Size = New System.Drawing.Size(150, 70)
        Me._stratoCheckBox.Name = "stratoCheckBox"
        Me._stratoCheckBox.Location = New System.Drawing.Point(10, 936)
        Me._stratoCheckBox.Size = New System.Drawing.Size(150, 24)
        Me._stratoListBox.Name = "stratoListBox"
        Me._stratoListBox.Location = New System.Drawing.Point(166, 936)
        Me._stratoListBox.Size = New System.Drawing.Size(150, 70)
        Me._stratoLabel.Name = "stratoLabel"
        Me._stratoLabel.Location = New System.Drawing.Point(322, 936)
        Me._stratoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._stratoLabel.AutoSize = False
        Me._stratoLabel.Size = New System.Drawing.Size(150, 24)
        Me._stratoWorkerLabel.Name = "stratoWorkerLabel"
        Me._stratoWorkerLabel.Location = New System.Drawing.Point(478, 936)
        Me._stratoWorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._stratoWorkerLabel.AutoSize = False
        Me._stratoWorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._stratoBufferLabel.Name = "stratoBufferLabel"
        Me._stratoBufferLabel.Location = New System.Drawing.Point(634, 936)
        Me._stratoBufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._stratoBufferLabel.AutoSize = False
        Me._stratoBufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2StratoProgress.Name = "backup2StratoProgress"
        Me._backup2StratoProgress.Location = New System.Drawing.Point(790, 936)
        Me._backup2StratoProgress.Size = New System.Drawing.Size(40, 40)
        Me._backup2StratoListBox.Name = "backup2StratoListBox"
        Me._backup2StratoListBox.Location = New System.Drawing.Point(836, 936)
        Me._backup2StratoListBox.Size = New System.Drawing.Size(150, 70)
        Me._eundeLabel.Name = "eundeLabel"
        Me._eundeLabel.Location = New System.Drawing.Point(992, 936)
        Me._eundeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._eundeLabel.AutoSize = False
        Me._eundeLabel.Size = New System.Drawing.Size(150, 24)
        Me._ownCheckBox.Name = "ownCheckBox"
        Me._ownCheckBox.Location = New System.Drawing.Point(10, 1012)
        Me._ownCheckBox.Size = New System.Drawing.Size(150, 24)
        Me._various2CheckBox.Name = "various2CheckBox"
        Me._various2CheckBox.Location = New System.Drawing.Point(166, 1012)
        Me._various2CheckBox.Size = New System.Drawing.Size(150, 24)
        Me._various1CheckBox.Name = "various1CheckBox"
        Me._various1CheckBox.Location = New System.Drawing.Point(322, 1012)
        Me._various1CheckBox.Size = New System.Drawing.Size(150, 24)
        Me._eundeCheckBox.Name = "eundeCheckBox"
        Me._eundeCheckBox.Location = New System.Drawing.Point(478, 1012)
        Me._eundeCheckBox.Size = New System.Drawing.Size(150, 24)
        Me._various1ListBox.Name = "various1ListBox"
        Me._various1ListBox.Location = New System.Drawing.Point(634, 1012)
        Me._various1ListBox.Size = New System.Drawing.Size(150, 70)
        Me._various2ListBox.Name = "various2ListBox"
        Me._various2ListBox.Location = New System.Drawing.Point(790, 1012)
        Me._various2ListBox.Size = New System.Drawing.Size(150, 70)
        Me._various2Label.Name = "various2Label"
        Me._various2Label.Location = New System.Drawing.Point(946, 1012)
        Me._various2Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._various2Label.AutoSize = False
        Me._various2Label.Size = New System.Drawing.Size(150, 24)
        Me._various1Label.Name = "various1Label"
        Me._various1Label.Location = New System.Drawing.Point(10, 1088)
        Me._various1Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._various1Label.AutoSize = False
        Me._various1Label.Size = New System.Drawing.Size(150, 24)
        Me._ownLabel.Name = "ownLabel"
        Me._ownLabel.Location = New System.Drawing.Point(166, 1088)
        Me._ownLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._ownLabel.AutoSize = False
        Me._ownLabel.Size = New System.Drawing.Size(150, 24)
        Me._ownListBox.Name = "ownListBox"
        Me._ownListBox.Location = New System.Drawing.Point(322, 1088)
        Me._ownListBox.Size = New System.Drawing.Size(150, 70)
        Me._eundeListBox.Name = "eundeListBox"
        Me._eundeListBox.Location = New System.Drawing.Point(478, 1088)
        Me._eundeListBox.Size = New System.Drawing.Size(150, 70)
        Me._backup2OwnProgress.Name = "backup2OwnProgress"
        Me._backup2OwnProgress.Location = New System.Drawing.Point(634, 1088)
        Me._backup2OwnProgress.Size = New System.Drawing.Size(40, 40)
        Me._backup2Various2Progress.Name = "backup2Various2Progress"
        Me._backup2Various2Progress.Location = New System.Drawing.Point(680, 1088)
        Me._backup2Various2Progress.Size = New System.Drawing.Size(40, 40)
        Me._backup2Various1Progress.Name = "backup2Various1Progress"
        Me._backup2Various1Progress.Location = New System.Drawing.Point(726, 1088)
        Me._backup2Various1Progress.Size = New System.Drawing.Size(40, 40)
        Me._backup2EundeProgress.Name = "backup2EundeProgress"
        Me._backup2EundeProgress.Location = New System.Drawing.Point(772, 1088)
        Me._backup2EundeProgress.Size = New System.Drawing.Size(40, 40)
        Me._backup2EundeListBox.Name = "backup2EundeListBox"
        Me._backup2EundeListBox.Location = New System.Drawing.Point(818, 1088)
        Me._backup2EundeListBox.Size = New System.Drawing.Size(150, 70)
        Me._eundeWorkerLabel.Name = "eundeWorkerLabel"
        Me._eundeWorkerLabel.Location = New System.Drawing.Point(974, 1088)
        Me._eundeWorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._eundeWorkerLabel.AutoSize = False
        Me._eundeWorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._eundeBufferLabel.Name = "eundeBufferLabel"
        Me._eundeBufferLabel.Location = New System.Drawing.Point(10, 1164)
        Me._eundeBufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._eundeBufferLabel.AutoSize = False
        Me._eundeBufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._various1WorkerLabel.Name = "various1WorkerLabel"
        Me._various1WorkerLabel.Location = New System.Drawing.Point(166, 1164)
        Me._various1WorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._various1WorkerLabel.AutoSize = False
        Me._various1WorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._various2WorkerLabel.Name = "various2WorkerLabel"
        Me._various2WorkerLabel.Location = New System.Drawing.Point(322, 1164)
        Me._various2WorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._various2WorkerLabel.AutoSize = False
        Me._various2WorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._various2BufferLabel.Name = "various2BufferLabel"
        Me._various2BufferLabel.Location = New System.Drawing.Point(478, 1164)
        Me._various2BufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._various2BufferLabel.AutoSize = False
        Me._various2BufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._various1BufferLabel.Name = "various1BufferLabel"
        Me._various1BufferLabel.Location = New System.Drawing.Point(634, 1164)
        Me._various1BufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._various1BufferLabel.AutoSize = False
        Me._various1BufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._ownWorkerLabel.Name = "ownWorkerLabel"
        Me._ownWorkerLabel.Location = New System.Drawing.Point(790, 1164)
        Me._ownWorkerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._ownWorkerLabel.AutoSize = False
        Me._ownWorkerLabel.Size = New System.Drawing.Size(150, 24)
        Me._ownBufferLabel.Name = "ownBufferLabel"
        Me._ownBufferLabel.Location = New System.Drawing.Point(946, 1164)
        Me._ownBufferLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._ownBufferLabel.AutoSize = False
        Me._ownBufferLabel.Size = New System.Drawing.Size(150, 24)
        Me._backup2Various1ListBox.Name = "backup2Various1ListBox"
        Me._backup2Various1ListBox.Location = New System.Drawing.Point(10, 1194)
        Me._backup2Various1ListBox.Size = New System.Drawing.Size(150, 70)
        Me._backup2Various2ListBox.Name = "backup2Various2ListBox"
        Me._backup2Various2ListBox.Location = New System.Drawing.Point(166, 1194)
        Me._backup2Various2ListBox.Size = New System.Drawing.Size(150, 70)
        Me._backup2OwnListBox.Name = "backup2OwnListBox"
        Me._backup2OwnListBox.Location = New System.Drawing.Point(322, 1194)
        Me._backup2OwnListBox.Size = New System.Drawing.Size(150, 70)
        Me._adLabel.Name = "adLabel"
        Me._adLabel.Location = New System.Drawing.Point(478, 1194)
        Me._adLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._adLabel.AutoSize = False
        Me._adLabel.Size = New System.Drawing.Size(150, 24)
        Me._adPictureBox1.Name = "adPictureBox1"
        Me._adPictureBox1.Location = New System.Drawing.Point(634, 1194)
        Me._adPictureBox1.Size = New System.Drawing.Size(150, 70)
        Me._adPictureBox2.Name = "adPictureBox2"
        Me._adPictureBox2.Location = New System.Drawing.Point(790, 1194)
        Me._adPictureBox2.Size = New System.Drawing.Size(150, 70)
        Me._adPictureBox3.Name = "adPictureBox3"
        Me._adPictureBox3.Location = New System.Drawing.Point(946, 1194)
        Me._adPictureBox3.Size = New System.Drawing.Size(150, 70)
        Me._adPictureBox4.Name = "adPictureBox4"
        Me._adPictureBox4.Location = New System.Drawing.Point(10, 1270)
        Me._adPictureBox4.Size = New System.Drawing.Size(150, 70)
        Me._adLinkLabel.Name = "adLinkLabel"
        Me._adLinkLabel.Location = New System.Drawing.Point(166, 1270)
        Me._adLinkLabel.AutoSize = False
        Me._adLinkLabel.Size = New System.Drawing.Size(150, 24)
        Me._adTextLabel.Name = "adTextLabel"
        Me._adTextLabel.Location = New System.Drawing.Point(322, 1270)
        Me._adTextLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._adTextLabel.AutoSize = False
        Me._adTextLabel.Size = New System.Drawing.Size(150, 24)
        Me._adButton.Name = "adButton"
        Me._adButton.Location = New System.Drawing.Point(478, 1270)
        Me._adButton.Size = New System.Drawing.Size(150, 24)
        Me._adPictureBox5.Name = "adPictureBox5"
        Me._adPictureBox5.Location = New System.Drawing.Point(634, 1270)
        Me._adPictureBox5.Size = New System.Drawing.Size(150, 70)
        Me._adPictureBox6.Name = "adPictureBox6"
        Me._adPictureBox6.Location = New System.Drawing.Point(790, 1270)
        Me._adPictureBox6.Size = New System.Drawing.Size(150, 70)
        Me._adCheckBox2.Name = "adCheckBox2"
        Me._adCheckBox2.Location = New System.Drawing.Point(946, 1270)
        Me._adCheckBox2.Size = New System.Drawing.Size(150, 24)
        Me._adCheckBox1.Name = "adCheckBox1"
        Me._adCheckBox1.Location = New System.Drawing.Point(10, 1346)
        Me._adCheckBox1.Size = New System.Drawing.Size(150, 24)
        Me._adPictureBox7.Name = "adPictureBox7"
        Me._adPictureBox7.Location = New System.Drawing.Point(166, 1346)
        Me._adPictureBox7.Size = New System.Drawing.Size(150, 70)
        Me._adGroupBox.Name = "adGroupBox"
        Me._adGroupBox.Location = New System.Drawing.Point(322, 1346)
        Me._adGroupBox.Size = New System.Drawing.Size(150, 70)
        Me._adInfoLabel.Name = "adInfoLabel"
        Me._adInfoLabel.Location = New System.Drawing.Point(478, 1346)
        Me._adInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._adInfoLabel.AutoSize = False
        Me._adInfoLabel.Size = New System.Drawing.Size(150, 24)
        Me._adFooterLabel.Name = "adFooterLabel"
        Me._adFooterLabel.Location = New System.Drawing.Point(634, 1346)
        Me._adFooterLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._adFooterLabel.AutoSize = False
        Me._adFooterLabel.Size = New System.Drawing.Size(150, 24)
        Me.abbrechen_button.Name = "abbrechen_button"
        Me.abbrechen_button.Location = New System.Drawing.Point(790, 1346)
        Me.abbrechen_button.Size = New System.Drawing.Size(150, 24)
        Me.aktoy.Name = "aktoy"
        Me.aktoy.Location = New System.Drawing.Point(946, 1346)
        Me.aktoy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aktoy.AutoSize = False
        Me.aktoy.Size = New System.Drawing.Size(150, 24)
        Me.backu.Name = "backu"
        Me.backu.Location = New System.Drawing.Point(10, 1422)
        Me.backu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.backu.AutoSize = False
        Me.backu.Size = New System.Drawing.Size(150, 24)
        Me.Backup_FTP.Name = "Backup_FTP"
        Me.Backup_FTP.Location = New System.Drawing.Point(166, 1422)
        Me.Backup_FTP.Size = New System.Drawing.Size(150, 24)
        Me.Backup_GITDUMP.Name = "Backup_GITDUMP"
        Me.Backup_GITDUMP.Location = New System.Drawing.Point(322, 1422)
        Me.Backup_GITDUMP.Size = New System.Drawing.Size(150, 24)
        Me.Backup_Lokal.Name = "Backup_Lokal"
        Me.Backup_Lokal.Location = New System.Drawing.Point(478, 1422)
        Me.Backup_Lokal.Size = New System.Drawing.Size(150, 24)
        Me.Backup_SVNDUMP.Name = "Backup_SVNDUMP"
        Me.Backup_SVNDUMP.Location = New System.Drawing.Point(634, 1422)
        Me.Backup_SVNDUMP.Size = New System.Drawing.Size(150, 24)
        Me.backupAbbrechBtn.Name = "backupAbbrechBtn"
        Me.backupAbbrechBtn.Location = New System.Drawing.Point(790, 1422)
        Me.backupAbbrechBtn.Size = New System.Drawing.Size(150, 24)
        Me.BackupArt.Name = "BackupArt"
        Me.BackupArt.Location = New System.Drawing.Point(946, 1422)
        Me.BackupArt.Size = New System.Drawing.Size(150, 24)
        Me.BackupBeenden.Name = "BackupBeenden"
        Me.BackupBeenden.Location = New System.Drawing.Point(10, 1452)
        Me.BackupBeenden.Size = New System.Drawing.Size(150, 24)
        Me.BackupNeuAutom.Name = "BackupNeuAutom"
        Me.BackupNeuAutom.Location = New System.Drawing.Point(166, 1452)
        Me.BackupNeuAutom.Size = New System.Drawing.Size(150, 24)
        Me.BackupProgressBar.Name = "BackupProgressBar"
        Me.BackupProgressBar.Location = New System.Drawing.Point(634, 1452)
        Me.BackupProgressBar.Size = New System.Drawing.Size(150, 24)
        Me.BackupStarten.Name = "BackupStarten"
        Me.BackupStarten.Location = New System.Drawing.Point(790, 1452)
        Me.BackupStarten.Size = New System.Drawing.Size(150, 24)
        Me.beenden_button2.Name = "beenden_button2"
        Me.beenden_button2.Location = New System.Drawing.Point(946, 1452)
        Me.beenden_button2.Size = New System.Drawing.Size(150, 24)
        Me.BreiteOni.Name = "BreiteOni"
        Me.BreiteOni.Location = New System.Drawing.Point(10, 1482)
        Me.BreiteOni.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BreiteOni.AutoSize = False
        Me.BreiteOni.Size = New System.Drawing.Size(150, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(166, 1482)
        Me.Button1.Size = New System.Drawing.Size(150, 24)
        Me.Button15.Name = "Button15"
        Me.Button15.Location = New System.Drawing.Point(322, 1482)
        Me.Button15.Size = New System.Drawing.Size(150, 24)
        Me.Button58.Name = "Button58"
        Me.Button58.Location = New System.Drawing.Point(634, 1482)
        Me.Button58.Size = New System.Drawing.Size(150, 24)
        Me.Button_Start_Backup.Name = "Button_Start_Backup"
        Me.Button_Start_Backup.Location = New System.Drawing.Point(790, 1482)
        Me.Button_Start_Backup.Size = New System.Drawing.Size(150, 24)
        Me.ButtonBackupstartenProfile.Name = "ButtonBackupstartenProfile"
        Me.ButtonBackupstartenProfile.Location = New System.Drawing.Point(946, 1482)
        Me.ButtonBackupstartenProfile.Size = New System.Drawing.Size(150, 24)
        Me.ButtonbackupstartenProgram.Name = "ButtonbackupstartenProgram"
        Me.ButtonbackupstartenProgram.Location = New System.Drawing.Point(10, 1512)
        Me.ButtonbackupstartenProgram.Size = New System.Drawing.Size(150, 24)
        Me.CaptionLabel22.Name = "CaptionLabel22"
        Me.CaptionLabel22.Location = New System.Drawing.Point(166, 1512)
        Me.CaptionLabel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CaptionLabel22.AutoSize = False
        Me.CaptionLabel22.Size = New System.Drawing.Size(150, 24)
        Me.CaptionLabel23.Name = "CaptionLabel23"
        Me.CaptionLabel23.Location = New System.Drawing.Point(322, 1512)
        Me.CaptionLabel23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CaptionLabel23.AutoSize = False
        Me.CaptionLabel23.Size = New System.Drawing.Size(150, 24)
        Me.cb_Datum.Name = "cb_Datum"
        Me.cb_Datum.Location = New System.Drawing.Point(478, 1512)
        Me.cb_Datum.Size = New System.Drawing.Size(150, 24)
        Me.cb_datum_VS.Name = "cb_datum_VS"
        Me.cb_datum_VS.Location = New System.Drawing.Point(634, 1512)
        Me.cb_datum_VS.Size = New System.Drawing.Size(150, 24)
        Me.cb_Größe.Name = "cb_Größe"
        Me.cb_Größe.Location = New System.Drawing.Point(790, 1512)
        Me.cb_Größe.Size = New System.Drawing.Size(150, 24)
        Me.cbxInitialisiere.Name = "cbxInitialisiere"
        Me.cbxInitialisiere.Location = New System.Drawing.Point(946, 1512)
        Me.cbxInitialisiere.Size = New System.Drawing.Size(150, 24)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Location = New System.Drawing.Point(10, 1542)
        Me.CheckBox1.Size = New System.Drawing.Size(150, 24)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Location = New System.Drawing.Point(322, 1542)
        Me.CheckBox11.Size = New System.Drawing.Size(150, 24)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Location = New System.Drawing.Point(790, 1542)
        Me.CheckBox28.Size = New System.Drawing.Size(150, 24)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Location = New System.Drawing.Point(946, 1542)
        Me.CheckBox3.Size = New System.Drawing.Size(150, 24)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Location = New System.Drawing.Point(10, 1572)
        Me.CheckBox4.Size = New System.Drawing.Size(150, 24)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Location = New System.Drawing.Point(166, 1572)
        Me.CheckBox5.Size = New System.Drawing.Size(150, 24)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Location = New System.Drawing.Point(322, 1572)
        Me.CheckBox7.Size = New System.Drawing.Size(150, 24)
        Me.CheckBox_Full_Backup_at_Sync_End.Name = "CheckBox_Full_Backup_at_Sync_End"
        Me.CheckBox_Full_Backup_at_Sync_End.Location = New System.Drawing.Point(478, 1572)
        Me.CheckBox_Full_Backup_at_Sync_End.Size = New System.Drawing.Size(150, 24)
        Me.chk2Do_Backup_Additional_dir.Name = "chk2Do_Backup_Additional_dir"
        Me.chk2Do_Backup_Additional_dir.Location = New System.Drawing.Point(634, 1572)
        Me.chk2Do_Backup_Additional_dir.Size = New System.Drawing.Size(150, 24)
        Me.Chkbxencrypt.Name = "Chkbxencrypt"
        Me.Chkbxencrypt.Location = New System.Drawing.Point(790, 1572)
        Me.Chkbxencrypt.Size = New System.Drawing.Size(150, 24)
        Me.Chkbxgenerell1000.Name = "Chkbxgenerell1000"
        Me.Chkbxgenerell1000.Location = New System.Drawing.Point(946, 1572)
        Me.Chkbxgenerell1000.Size = New System.Drawing.Size(150, 24)
        Me.chkDoBackupGlobalMaxOnDemand.Name = "chkDoBackupGlobalMaxOnDemand"
        Me.chkDoBackupGlobalMaxOnDemand.Location = New System.Drawing.Point(10, 1602)
        Me.chkDoBackupGlobalMaxOnDemand.Size = New System.Drawing.Size(150, 24)
        Me.chkDoBackupGlobalmaxOthers.Name = "chkDoBackupGlobalmaxOthers"
        Me.chkDoBackupGlobalmaxOthers.Location = New System.Drawing.Point(166, 1602)
        Me.chkDoBackupGlobalmaxOthers.Size = New System.Drawing.Size(150, 24)
        Me.chkDoBackupGlobalMaxWithin14Days.Name = "chkDoBackupGlobalMaxWithin14Days"
        Me.chkDoBackupGlobalMaxWithin14Days.Location = New System.Drawing.Point(322, 1602)
        Me.chkDoBackupGlobalMaxWithin14Days.Size = New System.Drawing.Size(150, 24)
        Me.chkdobackupinfinite.Name = "chkdobackupinfinite"
        Me.chkdobackupinfinite.Location = New System.Drawing.Point(478, 1602)
        Me.chkdobackupinfinite.Size = New System.Drawing.Size(150, 24)
        Me.chkGlobalmaxBevorteststarts.Name = "chkGlobalmaxBevorteststarts"
        Me.chkGlobalmaxBevorteststarts.Location = New System.Drawing.Point(634, 1602)
        Me.chkGlobalmaxBevorteststarts.Size = New System.Drawing.Size(150, 24)
        Me.chkGlobalmaxConsoleOutput.Name = "chkGlobalmaxConsoleOutput"
        Me.chkGlobalmaxConsoleOutput.Location = New System.Drawing.Point(790, 1602)
        Me.chkGlobalmaxConsoleOutput.Size = New System.Drawing.Size(150, 24)
        Me.chkGlobalmaxDoDebug.Name = "chkGlobalmaxDoDebug"
        Me.chkGlobalmaxDoDebug.Location = New System.Drawing.Point(946, 1602)
        Me.chkGlobalmaxDoDebug.Size = New System.Drawing.Size(150, 24)
        Me.chkGlobalmaxProgressinTitle.Name = "chkGlobalmaxProgressinTitle"
        Me.chkGlobalmaxProgressinTitle.Location = New System.Drawing.Point(10, 1632)
        Me.chkGlobalmaxProgressinTitle.Size = New System.Drawing.Size(150, 24)
        Me.chkGlobalmaxShowControlls.Name = "chkGlobalmaxShowControlls"
        Me.chkGlobalmaxShowControlls.Location = New System.Drawing.Point(166, 1632)
        Me.chkGlobalmaxShowControlls.Size = New System.Drawing.Size(150, 24)
        Me.chkPpropertiesDifferentsourcetargets.Name = "chkPpropertiesDifferentsourcetargets"
        Me.chkPpropertiesDifferentsourcetargets.Location = New System.Drawing.Point(322, 1632)
        Me.chkPpropertiesDifferentsourcetargets.Size = New System.Drawing.Size(150, 24)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Location = New System.Drawing.Point(478, 1632)
        Me.ComboBox1.Size = New System.Drawing.Size(150, 24)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Location = New System.Drawing.Point(634, 1632)
        Me.ComboBox5.Size = New System.Drawing.Size(150, 24)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Location = New System.Drawing.Point(790, 1632)
        Me.ComboBox6.Size = New System.Drawing.Size(150, 24)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Location = New System.Drawing.Point(946, 1632)
        Me.ComboBox8.Size = New System.Drawing.Size(150, 24)
        Me.ComboZeiten.Name = "ComboZeiten"
        Me.ComboZeiten.Location = New System.Drawing.Point(10, 1662)
        Me.ComboZeiten.Size = New System.Drawing.Size(150, 24)
        Me.CopyStatusLabel.Name = "CopyStatusLabel"
        Me.CopyStatusLabel.Location = New System.Drawing.Point(166, 1662)
        Me.CopyStatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CopyStatusLabel.AutoSize = False
        Me.CopyStatusLabel.Size = New System.Drawing.Size(150, 24)
        Me.CountTextBox.Name = "CountTextBox"
        Me.CountTextBox.Location = New System.Drawing.Point(322, 1662)
        Me.CountTextBox.Size = New System.Drawing.Size(150, 24)
        Me.DateiNeukomprimieren.Name = "DateiNeukomprimieren"
        Me.DateiNeukomprimieren.Location = New System.Drawing.Point(478, 1662)
        Me.DateiNeukomprimieren.Size = New System.Drawing.Size(150, 24)
        Me.DobackupOwnCustom1.Name = "DobackupOwnCustom1"
        Me.DobackupOwnCustom1.Location = New System.Drawing.Point(634, 1662)
        Me.DobackupOwnCustom1.Size = New System.Drawing.Size(150, 24)
        Me.DobackupOwnCustom2.Name = "DobackupOwnCustom2"
        Me.DobackupOwnCustom2.Location = New System.Drawing.Point(790, 1662)
        Me.DobackupOwnCustom2.Size = New System.Drawing.Size(150, 24)
        Me.einstellungen_button2.Name = "einstellungen_button2"
        Me.einstellungen_button2.Location = New System.Drawing.Point(946, 1662)
        Me.einstellungen_button2.Size = New System.Drawing.Size(150, 24)
        Me.encbutton.Name = "encbutton"
        Me.encbutton.Location = New System.Drawing.Point(10, 1692)
        Me.encbutton.Size = New System.Drawing.Size(150, 24)
        Me.exchange_checkbox.Name = "exchange_checkbox"
        Me.exchange_checkbox.Location = New System.Drawing.Point(166, 1692)
        Me.exchange_checkbox.Size = New System.Drawing.Size(150, 24)
        Me.firstbackupcomplete.Name = "firstbackupcomplete"
        Me.firstbackupcomplete.Location = New System.Drawing.Point(634, 1692)
        Me.firstbackupcomplete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.firstbackupcomplete.AutoSize = False
        Me.firstbackupcomplete.Size = New System.Drawing.Size(150, 24)
        Me.Form1BackupZahl.Name = "Form1BackupZahl"
        Me.Form1BackupZahl.Location = New System.Drawing.Point(790, 1692)
        Me.Form1BackupZahl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Form1BackupZahl.AutoSize = False
        Me.Form1BackupZahl.Size = New System.Drawing.Size(150, 24)
        Me.FTPUploadBytesErstregler.Name = "FTPUploadBytesErstregler"
        Me.FTPUploadBytesErstregler.Location = New System.Drawing.Point(946, 1692)
        Me.FTPUploadBytesErstregler.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FTPUploadBytesErstregler.AutoSize = False
        Me.FTPUploadBytesErstregler.Size = New System.Drawing.Size(150, 24)
        Me.job_liste.Name = "job_liste"
        Me.job_liste.Location = New System.Drawing.Point(10, 1768)
        Me.job_liste.Size = New System.Drawing.Size(150, 70)
        Me.JobStateLabel.Name = "JobStateLabel"
        Me.JobStateLabel.Location = New System.Drawing.Point(166, 1768)
        Me.JobStateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.JobStateLabel.AutoSize = False
        Me.JobStateLabel.Size = New System.Drawing.Size(150, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(322, 1768)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.AutoSize = False
        Me.Label1.Size = New System.Drawing.Size(150, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Location = New System.Drawing.Point(478, 1768)
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.AutoSize = False
        Me.Label17.Size = New System.Drawing.Size(150, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Location = New System.Drawing.Point(634, 1768)
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.AutoSize = False
        Me.Label32.Size = New System.Drawing.Size(150, 24)
        Me.Label36.Name = "Label36"
        Me.Label36.Location = New System.Drawing.Point(790, 1768)
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.AutoSize = False
        Me.Label36.Size = New System.Drawing.Size(150, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Location = New System.Drawing.Point(946, 1768)
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.AutoSize = False
        Me.Label38.Size = New System.Drawing.Size(150, 24)
        Me.Label46.Name = "Label46"
        Me.Label46.Location = New System.Drawing.Point(10, 1844)
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label46.AutoSize = False
        Me.Label46.Size = New System.Drawing.Size(150, 24)
        Me.label5.Name = "label5"
        Me.label5.Location = New System.Drawing.Point(166, 1844)
        Me.label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.label5.AutoSize = False
        Me.label5.Size = New System.Drawing.Size(150, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(322, 1844)
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.AutoSize = False
        Me.Label6.Size = New System.Drawing.Size(150, 24)
        Me.Label60.Name = "Label60"
        Me.Label60.Location = New System.Drawing.Point(478, 1844)
        Me.Label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label60.AutoSize = False
        Me.Label60.Size = New System.Drawing.Size(150, 24)
        Me.Label64.Name = "Label64"
        Me.Label64.Location = New System.Drawing.Point(634, 1844)
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label64.AutoSize = False
        Me.Label64.Size = New System.Drawing.Size(150, 24)
        Me.Label81.Name = "Label81"
        Me.Label81.Location = New System.Drawing.Point(790, 1844)
        Me.Label81.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label81.AutoSize = False
        Me.Label81.Size = New System.Drawing.Size(150, 24)
        Me.Label88.Name = "Label88"
        Me.Label88.Location = New System.Drawing.Point(946, 1844)
        Me.Label88.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label88.AutoSize = False
        Me.Label88.Size = New System.Drawing.Size(150, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(10, 1874)
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.AutoSize = False
        Me.Label9.Size = New System.Drawing.Size(150, 24)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Location = New System.Drawing.Point(322, 1874)
        Me.Label_Status.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Status.AutoSize = False
        Me.Label_Status.Size = New System.Drawing.Size(150, 24)
        Me.Label_Translation_Sourcedrive.Name = "Label_Translation_Sourcedrive"
        Me.Label_Translation_Sourcedrive.Location = New System.Drawing.Point(478, 1874)
        Me.Label_Translation_Sourcedrive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Translation_Sourcedrive.AutoSize = False
        Me.Label_Translation_Sourcedrive.Size = New System.Drawing.Size(150, 24)
        Me.labelBackupRunning.Name = "labelBackupRunning"
        Me.labelBackupRunning.Location = New System.Drawing.Point(634, 1874)
        Me.labelBackupRunning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelBackupRunning.AutoSize = False
        Me.labelBackupRunning.Size = New System.Drawing.Size(150, 24)
        Me.LB_Prozessanzeige.Name = "LB_Prozessanzeige"
        Me.LB_Prozessanzeige.Location = New System.Drawing.Point(790, 1874)
        Me.LB_Prozessanzeige.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LB_Prozessanzeige.AutoSize = False
        Me.LB_Prozessanzeige.Size = New System.Drawing.Size(150, 24)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Location = New System.Drawing.Point(946, 1874)
        Me.LblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblStatus.AutoSize = False
        Me.LblStatus.Size = New System.Drawing.Size(150, 24)
        Me.lblstatusGroesse.Name = "lblstatusGroesse"
        Me.lblstatusGroesse.Location = New System.Drawing.Point(10, 1904)
        Me.lblstatusGroesse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblstatusGroesse.AutoSize = False
        Me.lblstatusGroesse.Size = New System.Drawing.Size(150, 24)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Location = New System.Drawing.Point(166, 1904)
        Me.ListView1.Size = New System.Drawing.Size(150, 70)
        Me.LoadingIndicator.Name = "LoadingIndicator"
        Me.LoadingIndicator.Location = New System.Drawing.Point(322, 1904)
        Me.LoadingIndicator.Size = New System.Drawing.Size(40, 40)
        Me.LogAusgabe.Name = "LogAusgabe"
        Me.LogAusgabe.Location = New System.Drawing.Point(368, 1904)
        Me.LogAusgabe.Size = New System.Drawing.Size(150, 24)
        Me.lsv_exclude.Name = "lsv_exclude"
        Me.lsv_exclude.Location = New System.Drawing.Point(524, 1904)
        Me.lsv_exclude.Size = New System.Drawing.Size(150, 70)
        Me.lvdirnames.Name = "lvdirnames"
        Me.lvdirnames.Location = New System.Drawing.Point(680, 1904)
        Me.lvdirnames.Size = New System.Drawing.Size(150, 70)
        Me.lvwJobs.Name = "lvwJobs"
        Me.lvwJobs.Location = New System.Drawing.Point(836, 1904)
        Me.lvwJobs.Size = New System.Drawing.Size(150, 70)
        Me.MaschieneNotyIcon.Name = "MaschieneNotyIcon"
        Me.MaschieneNotyIcon.Location = New System.Drawing.Point(992, 1904)
        Me.MaschieneNotyIcon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MaschieneNotyIcon.AutoSize = False
        Me.MaschieneNotyIcon.Size = New System.Drawing.Size(150, 24)
        Me.mastertimerlabel.Name = "mastertimerlabel"
        Me.mastertimerlabel.Location = New System.Drawing.Point(10, 1980)
        Me.mastertimerlabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mastertimerlabel.AutoSize = False
        Me.mastertimerlabel.Size = New System.Drawing.Size(150, 24)
        Me.maxdb_checkbox.Name = "maxdb_checkbox"
        Me.maxdb_checkbox.Location = New System.Drawing.Point(166, 1980)
        Me.maxdb_checkbox.Size = New System.Drawing.Size(150, 24)
        Me.ModeLabel.Name = "ModeLabel"
        Me.ModeLabel.Location = New System.Drawing.Point(322, 1980)
        Me.ModeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ModeLabel.AutoSize = False
        Me.ModeLabel.Size = New System.Drawing.Size(150, 24)
        Me.mssql_checkbox.Name = "mssql_checkbox"
        Me.mssql_checkbox.Location = New System.Drawing.Point(478, 1980)
        Me.mssql_checkbox.Size = New System.Drawing.Size(150, 24)
        Me.myrealbackupthread.Name = "myrealbackupthread"
        Me.myrealbackupthread.Location = New System.Drawing.Point(634, 1980)
        Me.myrealbackupthread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.myrealbackupthread.AutoSize = False
        Me.myrealbackupthread.Size = New System.Drawing.Size(150, 24)
        Me.mysql_checkbox.Name = "mysql_checkbox"
        Me.mysql_checkbox.Location = New System.Drawing.Point(790, 1980)
        Me.mysql_checkbox.Size = New System.Drawing.Size(150, 24)
        Me.MySQL_Dump.Name = "MySQL_Dump"
        Me.MySQL_Dump.Location = New System.Drawing.Point(946, 1980)
        Me.MySQL_Dump.Size = New System.Drawing.Size(150, 24)
        Me.NextFileCheckBox.Name = "NextFileCheckBox"
        Me.NextFileCheckBox.Location = New System.Drawing.Point(10, 2010)
        Me.NextFileCheckBox.Size = New System.Drawing.Size(150, 24)
        Me.nudcompress.Name = "nudcompress"
        Me.nudcompress.Location = New System.Drawing.Point(166, 2010)
        Me.nudcompress.Size = New System.Drawing.Size(150, 24)
        Me.number_serverbackupversion.Name = "number_serverbackupversion"
        Me.number_serverbackupversion.Location = New System.Drawing.Point(322, 2010)
        Me.number_serverbackupversion.Size = New System.Drawing.Size(150, 24)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Location = New System.Drawing.Point(478, 2010)
        Me.NumericUpDown1.Size = New System.Drawing.Size(150, 24)
        Me.NumericUpDown13.Name = "NumericUpDown13"
        Me.NumericUpDown13.Location = New System.Drawing.Point(634, 2010)
        Me.NumericUpDown13.Size = New System.Drawing.Size(150, 24)
        Me.outlook_checkbox.Name = "outlook_checkbox"
        Me.outlook_checkbox.Location = New System.Drawing.Point(790, 2010)
        Me.outlook_checkbox.Size = New System.Drawing.Size(150, 24)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Location = New System.Drawing.Point(946, 2010)
        Me.ProgressBar1.Size = New System.Drawing.Size(150, 24)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Location = New System.Drawing.Point(10, 2040)
        Me.RichTextBox1.Size = New System.Drawing.Size(150, 70)
        Me.ServerCE.Name = "ServerCE"
        Me.ServerCE.Location = New System.Drawing.Point(166, 2040)
        Me.ServerCE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ServerCE.AutoSize = False
        Me.ServerCE.Size = New System.Drawing.Size(150, 24)
        Me.Shut_Down_Actions.Name = "Shut_Down_Actions"
        Me.Shut_Down_Actions.Location = New System.Drawing.Point(322, 2040)
        Me.Shut_Down_Actions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shut_Down_Actions.AutoSize = False
        Me.Shut_Down_Actions.Size = New System.Drawing.Size(150, 24)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Location = New System.Drawing.Point(478, 2040)
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusLabel.AutoSize = False
        Me.StatusLabel.Size = New System.Drawing.Size(150, 24)
        Me.Std_Progressbarcount_var.Name = "Std_Progressbarcount_var"
        Me.Std_Progressbarcount_var.Location = New System.Drawing.Point(634, 2040)
        Me.Std_Progressbarcount_var.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Std_Progressbarcount_var.AutoSize = False
        Me.Std_Progressbarcount_var.Size = New System.Drawing.Size(150, 24)
        Me.StopSignalLabel.Name = "StopSignalLabel"
        Me.StopSignalLabel.Location = New System.Drawing.Point(790, 2040)
        Me.StopSignalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StopSignalLabel.AutoSize = False
        Me.StopSignalLabel.Size = New System.Drawing.Size(150, 24)
        Me.StopStateLabel.Name = "StopStateLabel"
        Me.StopStateLabel.Location = New System.Drawing.Point(946, 2040)
        Me.StopStateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StopStateLabel.AutoSize = False
        Me.StopStateLabel.Size = New System.Drawing.Size(150, 24)
        Me.StopStatusLabel.Name = "StopStatusLabel"
        Me.StopStatusLabel.Location = New System.Drawing.Point(10, 2116)
        Me.StopStatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StopStatusLabel.AutoSize = False
        Me.StopStatusLabel.Size = New System.Drawing.Size(150, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Location = New System.Drawing.Point(166, 2116)
        Me.TabControl1.Size = New System.Drawing.Size(150, 70)
        Me.tbx0.Name = "tbx0"
        Me.tbx0.Location = New System.Drawing.Point(322, 2116)
        Me.tbx0.Size = New System.Drawing.Size(150, 24)
        Me.Text12.Name = "Text12"
        Me.Text12.Location = New System.Drawing.Point(478, 2116)
        Me.Text12.Size = New System.Drawing.Size(150, 24)
        Me.Text15.Name = "Text15"
        Me.Text15.Location = New System.Drawing.Point(634, 2116)
        Me.Text15.Size = New System.Drawing.Size(150, 24)
        Me.Text23.Name = "Text23"
        Me.Text23.Location = New System.Drawing.Point(790, 2116)
        Me.Text23.Size = New System.Drawing.Size(150, 24)
        Me.Text3.Name = "Text3"
        Me.Text3.Location = New System.Drawing.Point(946, 2116)
        Me.Text3.Size = New System.Drawing.Size(150, 24)
        Me.Text32.Name = "Text32"
        Me.Text32.Location = New System.Drawing.Point(10, 2192)
        Me.Text32.Size = New System.Drawing.Size(150, 24)
        Me.Text41.Name = "Text41"
        Me.Text41.Location = New System.Drawing.Point(166, 2192)
        Me.Text41.Size = New System.Drawing.Size(150, 24)
        Me.Text43.Name = "Text43"
        Me.Text43.Location = New System.Drawing.Point(322, 2192)
        Me.Text43.Size = New System.Drawing.Size(150, 24)
        Me.Text51.Name = "Text51"
        Me.Text51.Location = New System.Drawing.Point(478, 2192)
        Me.Text51.Size = New System.Drawing.Size(150, 24)
        Me.Text61.Name = "Text61"
        Me.Text61.Location = New System.Drawing.Point(634, 2192)
        Me.Text61.Size = New System.Drawing.Size(150, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(790, 2192)
        Me.TextBox1.Size = New System.Drawing.Size(150, 24)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Location = New System.Drawing.Point(946, 2192)
        Me.TextBox12.Size = New System.Drawing.Size(150, 24)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Location = New System.Drawing.Point(10, 2222)
        Me.TextBox13.Size = New System.Drawing.Size(150, 24)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Location = New System.Drawing.Point(166, 2222)
        Me.TextBox19.Size = New System.Drawing.Size(150, 24)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Location = New System.Drawing.Point(322, 2222)
        Me.TextBox2.Size = New System.Drawing.Size(150, 24)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Location = New System.Drawing.Point(478, 2222)
        Me.TextBox7.Size = New System.Drawing.Size(150, 24)
        Me.txt2Additional_Maindir.Name = "txt2Additional_Maindir"
        Me.txt2Additional_Maindir.Location = New System.Drawing.Point(790, 2222)
        Me.txt2Additional_Maindir.Size = New System.Drawing.Size(150, 24)
        Me.txt2Standard_MainDir.Name = "txt2Standard_MainDir"
        Me.txt2Standard_MainDir.Location = New System.Drawing.Point(946, 2222)
        Me.txt2Standard_MainDir.Size = New System.Drawing.Size(150, 24)
        Me.txtGlobalInfinite_MaxFilenumbers.Name = "txtGlobalInfinite_MaxFilenumbers"
        Me.txtGlobalInfinite_MaxFilenumbers.Location = New System.Drawing.Point(10, 2252)
        Me.txtGlobalInfinite_MaxFilenumbers.Size = New System.Drawing.Size(150, 24)
        Me.txtGlobalInfinite_MaxSizeforInfinite.Name = "txtGlobalInfinite_MaxSizeforInfinite"
        Me.txtGlobalInfinite_MaxSizeforInfinite.Location = New System.Drawing.Point(166, 2252)
        Me.txtGlobalInfinite_MaxSizeforInfinite.Size = New System.Drawing.Size(150, 24)
        Me.txtGlobalmaxOthersDays.Name = "txtGlobalmaxOthersDays"
        Me.txtGlobalmaxOthersDays.Location = New System.Drawing.Point(322, 2252)
        Me.txtGlobalmaxOthersDays.Size = New System.Drawing.Size(150, 24)
        Me.txtGlobalMaxOthersMaxfilenumbers.Name = "txtGlobalMaxOthersMaxfilenumbers"
        Me.txtGlobalMaxOthersMaxfilenumbers.Location = New System.Drawing.Point(478, 2252)
        Me.txtGlobalMaxOthersMaxfilenumbers.Size = New System.Drawing.Size(150, 24)
        Me.txtGlobalOnDemand_maxFilenumbers.Name = "txtGlobalOnDemand_maxFilenumbers"
        Me.txtGlobalOnDemand_maxFilenumbers.Location = New System.Drawing.Point(634, 2252)
        Me.txtGlobalOnDemand_maxFilenumbers.Size = New System.Drawing.Size(150, 24)
        Me.txtout.Name = "txtout"
        Me.txtout.Location = New System.Drawing.Point(790, 2252)
        Me.txtout.Size = New System.Drawing.Size(150, 24)
        Me.txtreport.Name = "txtreport"
        Me.txtreport.Location = New System.Drawing.Point(946, 2252)
        Me.txtreport.Size = New System.Drawing.Size(150, 24)
        Me.txtSystemout.Name = "txtSystemout"
        Me.txtSystemout.Location = New System.Drawing.Point(10, 2282)
        Me.txtSystemout.Size = New System.Drawing.Size(150, 24)
        Me.UseServer.Name = "UseServer"
        Me.UseServer.Location = New System.Drawing.Point(166, 2282)
        Me.UseServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UseServer.AutoSize = False
        Me.UseServer.Size = New System.Drawing.Size(150, 24)
        Me.value_tsmGlobalmaxWithin14Days.Name = "value_tsmGlobalmaxWithin14Days"
        Me.value_tsmGlobalmaxWithin14Days.Location = New System.Drawing.Point(322, 2282)
        Me.value_tsmGlobalmaxWithin14Days.Size = New System.Drawing.Size(150, 24)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Location = New System.Drawing.Point(478, 2282)
        Me.TextBox3.Size = New System.Drawing.Size(150, 24)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Location = New System.Drawing.Point(634, 2282)
        Me.TextBox17.Size = New System.Drawing.Size(150, 24)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Location = New System.Drawing.Point(790, 2282)
        Me.TextBox18.Size = New System.Drawing.Size(150, 24)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.Location = New System.Drawing.Point(946, 2282)
        Me.RichTextBox4.Size = New System.Drawing.Size(150, 70)
        Me.logtext.Name = "logtext"
        Me.logtext.Location = New System.Drawing.Point(10, 2358)
        Me.logtext.Size = New System.Drawing.Size(150, 70)
        Me.BdsNachricht.Name = "BdsNachricht"
        Me.BdsNachricht.Location = New System.Drawing.Point(166, 2358)
        Me.BdsNachricht.Size = New System.Drawing.Size(150, 70)
        Me.Controls.Add(Me._mainMenu)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.BdsNachricht, Me.TextBox3, Me.TextBox17, Me.TextBox18, Me.RichTextBox4, Me.logtext, Me._headerLabel, Me._startButton, Me._pathTextBox, Me._pathLabel, Me._sourceListBox, Me._sizeLabel, Me._ftpCheckBox, Me._localCheckBox, Me._targetGroupBox, Me._scheduleLabel, Me._fileLabel, Me._progressBar, Me._workerLabel, Me._action2Button, Me._ftpListBox, Me._action4Button, Me._bufferLabel, Me._localListBox, Me._action3Button, Me._abortLabel, Me._elapsedLabel, Me._localLabel, Me._incrementalLabel, Me._progressBar2, Me._sleepLabel, Me._dropboxCheckBox, Me._progressBar3, Me._dropboxInfoLabel, Me._dropboxLabel, Me._action5Button, Me._dropboxWorkerLabel, Me._ftpWorkerLabel, Me._localWorkerLabel, Me._dropboxListBox, Me._dropboxBufferLabel, Me._ftpBufferLabel, Me._ftpInfoLabel, Me._compressionSizeLabel, Me._action10Button, Me._ftpProgress, Me._localProgress, Me._dropboxProgress, Me._backup2GroupBox, Me._backup2Progress, Me._backup2TimeLabel, Me._backup2TitleLabel, Me._backup2SubtitleLabel, Me._backup2TargetLabel, Me._backup2PathLabel, Me._backup2DropboxProgress, Me._backup2FtpProgress, Me._backup2FtpListBox, Me._backup2DropboxListBox, Me._mediaLabel, Me._usbLabel, Me._backup3ListBox, Me._mainProgress, Me._mainStatusLabel, Me._scheduleTitleLabel, Me._pathInfoLabel, Me._sonLabel, Me._samLabel, Me._freLabel, Me._donLabel, Me._mitLabel, Me._dieLabel, Me._monLabel, Me._backup3IncrementalLabel, Me._cloudmeCheckBox, Me._progressBar4, Me._cloudmeInfoLabel, Me._cloudmeLabel, Me._cloudmeProgress, Me._cloudmeListBox, Me._cloudmeWorkerLabel, Me._cloudmeBufferLabel, Me._backup2CloudmeProgress, Me._backup2CloudmeListBox, Me._progressBar5, Me._progressInfoLabel, Me._tonlineLabel, Me._backup2TonlineProgress, Me._tonlineProgress, Me._tonlineCheckBox, Me._tonlineListBox, Me._tonlineWorkerLabel, Me._tonlineBufferLabel, Me._backup2TonlineListBox, Me._logoPictureBox, Me._progressBar6, Me._versionLabel, Me._progressBar7, Me._statusInfoLabel, Me._progressBar8, Me._speedLabel, Me._progressBar9, Me._remainingLabel, Me._progressBar10, Me._totalLabel, Me._stratoProgress, Me._eundeProgress, Me._various1Progress, Me._various2Progress, Me._ownProgress, Me._stratoLogoPictureBox, Me._stratoCheckBox, Me._stratoListBox, Me._stratoLabel, Me._stratoWorkerLabel, Me._stratoBufferLabel, Me._backup2StratoProgress, Me._backup2StratoListBox, Me._eundeLabel, Me._ownCheckBox, Me._various2CheckBox, Me._various1CheckBox, Me._eundeCheckBox, Me._various1ListBox, Me._various2ListBox, Me._various2Label, Me._various1Label, Me._ownLabel, Me._ownListBox, Me._eundeListBox, Me._backup2OwnProgress, Me._backup2Various2Progress, Me._backup2Various1Progress, Me._backup2EundeProgress, Me._backup2EundeListBox, Me._eundeWorkerLabel, Me._eundeBufferLabel, Me._various1WorkerLabel, Me._various2WorkerLabel, Me._various2BufferLabel, Me._various1BufferLabel, Me._ownWorkerLabel, Me._ownBufferLabel, Me._backup2Various1ListBox, Me._backup2Various2ListBox, Me._backup2OwnListBox, Me._adLabel, Me._adPictureBox1, Me._adPictureBox2, Me._adPictureBox3, Me._adPictureBox4, Me._adLinkLabel, Me._adTextLabel, Me._adButton, Me._adPictureBox5, Me._adPictureBox6, Me._adCheckBox2, Me._adCheckBox1, Me._adPictureBox7, Me._adGroupBox, Me._adInfoLabel, Me._adFooterLabel, Me.abbrechen_button, Me.aktoy, Me.backu, Me.Backup_FTP, Me.Backup_GITDUMP, Me.Backup_Lokal, Me.Backup_SVNDUMP, Me.backupAbbrechBtn, Me.BackupArt, Me.BackupBeenden, Me.BackupNeuAutom, Me.BackupProgressBar, Me.BackupStarten, Me.beenden_button2, Me.BreiteOni, Me.Button1, Me.Button15, Me.Button58, Me.Button_Start_Backup, Me.ButtonBackupstartenProfile, Me.ButtonbackupstartenProgram, Me.CaptionLabel22, Me.CaptionLabel23, Me.cb_Datum, Me.cb_datum_VS, Me.cb_Größe, Me.cbxInitialisiere, Me.CheckBox1, Me.CheckBox11, Me.CheckBox28, Me.CheckBox3, Me.CheckBox4, Me.CheckBox5, Me.CheckBox7, Me.CheckBox_Full_Backup_at_Sync_End, Me.chk2Do_Backup_Additional_dir, Me.Chkbxencrypt, Me.Chkbxgenerell1000, Me.chkDoBackupGlobalMaxOnDemand, Me.chkDoBackupGlobalmaxOthers, Me.chkDoBackupGlobalMaxWithin14Days, Me.chkdobackupinfinite, Me.chkGlobalmaxBevorteststarts, Me.chkGlobalmaxConsoleOutput, Me.chkGlobalmaxDoDebug, Me.chkGlobalmaxProgressinTitle, Me.chkGlobalmaxShowControlls, Me.chkPpropertiesDifferentsourcetargets, Me.ComboBox1, Me.ComboBox5, Me.ComboBox6, Me.ComboBox8, Me.ComboZeiten, Me.CopyStatusLabel, Me.CountTextBox, Me.DateiNeukomprimieren, Me.DobackupOwnCustom1, Me.DobackupOwnCustom2, Me.einstellungen_button2, Me.encbutton, Me.exchange_checkbox, Me.firstbackupcomplete, Me.Form1BackupZahl, Me.FTPUploadBytesErstregler, Me.job_liste, Me.JobStateLabel, Me.Label1, Me.Label17, Me.Label32, Me.Label36, Me.Label38, Me.Label46, Me.label5, Me.Label6, Me.Label60, Me.Label64, Me.Label81, Me.Label88, Me.Label9, Me.Label_Status, Me.Label_Translation_Sourcedrive, Me.labelBackupRunning, Me.LB_Prozessanzeige, Me.LblStatus, Me.lblstatusGroesse, Me.ListView1, Me.LoadingIndicator, Me.LogAusgabe, Me.lsv_exclude, Me.lvdirnames, Me.lvwJobs, Me.MaschieneNotyIcon, Me.mastertimerlabel, Me.maxdb_checkbox, Me.ModeLabel, Me.mssql_checkbox, Me.myrealbackupthread, Me.mysql_checkbox, Me.MySQL_Dump, Me.NextFileCheckBox, Me.nudcompress, Me.number_serverbackupversion, Me.NumericUpDown1, Me.NumericUpDown13, Me.outlook_checkbox, Me.ProgressBar1, Me.RichTextBox1, Me.ServerCE, Me.Shut_Down_Actions, Me.StatusLabel, Me.Std_Progressbarcount_var, Me.StopSignalLabel, Me.StopStateLabel, Me.StopStatusLabel, Me.TabControl1, Me.tbx0, Me.Text12, Me.Text15, Me.Text23, Me.Text3, Me.Text32, Me.Text41, Me.Text43, Me.Text51, Me.Text61, Me.TextBox1, Me.TextBox12, Me.TextBox13, Me.TextBox19, Me.TextBox2, Me.TextBox7, Me.txt2Additional_Maindir, Me.txt2Standard_MainDir, Me.txtGlobalInfinite_MaxFilenumbers, Me.txtGlobalInfinite_MaxSizeforInfinite, Me.txtGlobalmaxOthersDays, Me.txtGlobalMaxOthersMaxfilenumbers, Me.txtGlobalOnDemand_maxFilenumbers, Me.txtout, Me.txtreport, Me.txtSystemout, Me.UseServer, Me.value_tsmGlobalmaxWithin14Days})
        Me.MainMenuStrip = Me._mainMenu
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1240, 760)
        Me.Name = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
