' Declares the fields of the main backup window: labels, list boxes, plain and CircularProgress
' bars, check boxes, menus, a tray icon, several Windows Forms timers, many BackgroundWorker
' instances, two watcher objects and a Win32 CopyFileEx import with a field for its progress
' callback. Every field except _components and _copyCallback is Friend WithEvents, so any method
' of the class can attach to its events with a Handles clause, and assigning a new object to such
' a field moves those handlers onto it. Timer Tick events run on the UI thread, while
' BackgroundWorker DoWork runs on a pool thread. Code running in DoWork must therefore reach these
' controls only through ReportProgress, RunWorkerCompleted or Invoke.
Imports Starksoft
Imports Starksoft.Net
Imports Starksoft.Net.Ftp
Imports System
Imports System.io
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports System.IO.Directory
Imports System.Threading
Imports System.Net.Mail
Imports Ionic.Zip
Imports System.Security.AccessControl
Imports Microsoft.Win32
Imports System.ComponentModel
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Components that have no visual parent, such as timers or the tray icon, can be registered in
    ''' this container so that disposing the form disposes them too.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    Friend WithEvents _headerLabel As System.Windows.Forms.Label
    Friend WithEvents _startButton As System.Windows.Forms.Button
    Friend WithEvents _pathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _pathLabel As System.Windows.Forms.Label
    Friend WithEvents _sourceListBox As System.Windows.Forms.ListBox
    ''' <summary>
    ''' A ContextMenuStrip opens on right-click for any control whose ContextMenuStrip property
    ''' points to it. The two menu items below only act through their Click handlers.
    ''' </summary>
    Friend WithEvents _listContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _addMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _sizeLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a folder. SelectedPath should
    ''' be read only in that case, because on Cancel it keeps whatever value it had before.
    ''' </summary>
    Friend WithEvents _folderDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents _mainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents _settingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Each target check box exposes its state through Checked. Because the field is WithEvents, a
    ''' CheckedChanged handler also fires when code sets Checked, not only on a user click.
    ''' </summary>
    Friend WithEvents _ftpCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _localCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _targetGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _scheduleLabel As System.Windows.Forms.Label
    Friend WithEvents _fileLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Value must stay between Minimum and Maximum, or setting it throws
    ''' ArgumentOutOfRangeException. For example, with Maximum 100, setting 101 throws, so a
    ''' computed percentage has to be clamped first. When the value comes from a worker, it must be
    ''' set on the UI thread.
    ''' </summary>
    Friend WithEvents _progressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents _workerLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread and only while Enabled is True, with
    ''' Interval given in milliseconds. Ticks never overlap: with Interval 1000 and a handler that
    ''' runs 3 seconds, the next Tick waits until the handler returns.
    ''' </summary>
    Friend WithEvents _refreshTimer As System.Windows.Forms.Timer
    Friend WithEvents _action2Button As System.Windows.Forms.Button
    Friend WithEvents _ftpListBox As System.Windows.Forms.ListBox
    Friend WithEvents _action4Button As System.Windows.Forms.Button
    Friend WithEvents _bufferLabel As System.Windows.Forms.Label
    Friend WithEvents _localListBox As System.Windows.Forms.ListBox
    Friend WithEvents _action3Button As System.Windows.Forms.Button
    Friend WithEvents _abortLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The tray icon shows only once its Icon is set and Visible is True. It stays in the
    ''' notification area until Visible is set to False or the object is disposed, so it should be
    ''' hidden before the application exits.
    ''' </summary>
    Friend WithEvents _trayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents _trayContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _traySettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _exitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _watchMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _fullBackupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _incrementalBackupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _cancelBackupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _showMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Calling RunWorkerAsync while IsBusy is True throws InvalidOperationException, so a worker
    ''' cannot be restarted before RunWorkerCompleted has fired. ReportProgress throws unless
    ''' WorkerReportsProgress is True. CancelAsync needs WorkerSupportsCancellation and only sets
    ''' CancellationPending, which DoWork has to poll itself.
    ''' </summary>
    Friend WithEvents _worker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _elapsedLabel As System.Windows.Forms.Label
    Friend WithEvents _localLabel As System.Windows.Forms.Label
    Friend WithEvents _incrementalLabel As System.Windows.Forms.Label
    Friend WithEvents _progressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents _worker2 As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' The local, FTP and other per-target workers are separate objects, so they can run at the
    ''' same time. Each keeps its own IsBusy state, and any state they share in this class is
    ''' reached from several pool threads at once.
    ''' </summary>
    Friend WithEvents _localWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _ftpWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _dbBackupTimer As System.Windows.Forms.Timer
    Friend WithEvents _sleepLabel As System.Windows.Forms.Label
    Friend WithEvents _dropboxCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _dropboxWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _progressBar3 As System.Windows.Forms.ProgressBar
    Friend WithEvents _dropboxInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _dropboxLabel As System.Windows.Forms.Label
    Friend WithEvents _action5Button As System.Windows.Forms.Button
    Friend WithEvents _dropboxWorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _ftpWorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _localWorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _worker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _dropboxListBox As System.Windows.Forms.ListBox
    Friend WithEvents _dropboxBufferLabel As System.Windows.Forms.Label
    Friend WithEvents _ftpBufferLabel As System.Windows.Forms.Label
    Friend WithEvents _ftpInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _testTimer As System.Windows.Forms.Timer
    Friend WithEvents _worker5 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _compressionSizeLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A FileSystemWatcher raises its events only while EnableRaisingEvents is True. Unless
    ''' SynchronizingObject is set to a control, those events arrive on pool threads. If many
    ''' changes arrive at once, its internal buffer can overflow, and the Error event fires instead
    ''' of the missed notifications.
    ''' </summary>
    Friend WithEvents _handoverWatcher As System.IO.FileSystemWatcher
    Friend WithEvents _action10Button As System.Windows.Forms.Button
    Friend WithEvents _extraCheckTimer As System.Windows.Forms.Timer
    Friend WithEvents _pointTimer As System.Windows.Forms.Timer
    Friend WithEvents _extraMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _repairMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _logMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _wizardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _ftpProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _localProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _dropboxProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _decryptMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _backup2Timer As System.Windows.Forms.Timer
    Friend WithEvents _backup2Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _backup2GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _backup2Progress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _backup2TimeLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2TitleLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2TargetLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2PathLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2FtpWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _backup2DropboxProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _backup2FtpProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _backup2FtpListBox As System.Windows.Forms.ListBox
    Friend WithEvents _backup2DropboxWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _backup2DropboxListBox As System.Windows.Forms.ListBox
    Friend WithEvents _mediaLabel As System.Windows.Forms.Label
    Friend WithEvents _usbLabel As System.Windows.Forms.Label
    Friend WithEvents _backup3ListBox As System.Windows.Forms.ListBox
    Friend WithEvents _backup3Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _mainProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _mainStatusLabel As System.Windows.Forms.Label
    Friend WithEvents _scheduleTitleLabel As System.Windows.Forms.Label
    Friend WithEvents _pathInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _sonLabel As System.Windows.Forms.Label
    Friend WithEvents _samLabel As System.Windows.Forms.Label
    Friend WithEvents _freLabel As System.Windows.Forms.Label
    Friend WithEvents _donLabel As System.Windows.Forms.Label
    Friend WithEvents _mitLabel As System.Windows.Forms.Label
    Friend WithEvents _dieLabel As System.Windows.Forms.Label
    Friend WithEvents _monLabel As System.Windows.Forms.Label
    Friend WithEvents _settings2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _backup3IncrementalLabel As System.Windows.Forms.Label
    Friend WithEvents _worker4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _cloudmeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _progressBar4 As System.Windows.Forms.ProgressBar
    Friend WithEvents _cloudmeInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _cloudmeLabel As System.Windows.Forms.Label
    Friend WithEvents _cloudmeProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _cloudmeListBox As System.Windows.Forms.ListBox
    Friend WithEvents _cloudmeWorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _cloudmeWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _cloudmeBufferLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2CloudmeProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _backup2CloudmeWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _backup2CloudmeListBox As System.Windows.Forms.ListBox
    Friend WithEvents _progressBar5 As System.Windows.Forms.ProgressBar
    Friend WithEvents _progressInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _tonlineLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2TonlineProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _tonlineProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _worker6 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _tonlineCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _tonlineListBox As System.Windows.Forms.ListBox
    Friend WithEvents _tonlineWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _tonlineWorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _tonlineBufferLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2TonlineWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _backup2TonlineListBox As System.Windows.Forms.ListBox
    Friend WithEvents _logoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _progressBar6 As System.Windows.Forms.ProgressBar
    Friend WithEvents _versionLabel As System.Windows.Forms.Label
    Friend WithEvents _progressBar7 As System.Windows.Forms.ProgressBar
    Friend WithEvents _statusInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _progressBar8 As System.Windows.Forms.ProgressBar
    Friend WithEvents _speedLabel As System.Windows.Forms.Label
    Friend WithEvents _progressBar9 As System.Windows.Forms.ProgressBar
    Friend WithEvents _remainingLabel As System.Windows.Forms.Label
    Friend WithEvents _progressBar10 As System.Windows.Forms.ProgressBar
    Friend WithEvents _totalLabel As System.Windows.Forms.Label
    Friend WithEvents _stratoProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _eundeProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _various1Progress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _various2Progress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _ownProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _stratoLogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _stratoCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _worker7 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _stratoListBox As System.Windows.Forms.ListBox
    Friend WithEvents _stratoLabel As System.Windows.Forms.Label
    Friend WithEvents _stratoWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _stratoWorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _stratoBufferLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2StratoWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _backup2StratoProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _backup2StratoListBox As System.Windows.Forms.ListBox
    Friend WithEvents _eundeLabel As System.Windows.Forms.Label
    Friend WithEvents _ownCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _various2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _various1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _eundeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _worker8 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _worker9 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _various1ListBox As System.Windows.Forms.ListBox
    Friend WithEvents _various2ListBox As System.Windows.Forms.ListBox
    Friend WithEvents _various2Label As System.Windows.Forms.Label
    Friend WithEvents _various1Label As System.Windows.Forms.Label
    Friend WithEvents _worker10 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _worker11 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _ownLabel As System.Windows.Forms.Label
    Friend WithEvents _ownListBox As System.Windows.Forms.ListBox
    Friend WithEvents _eundeListBox As System.Windows.Forms.ListBox
    Friend WithEvents _backup2OwnProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _backup2Various2Progress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _backup2Various1Progress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _backup2EundeProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents _backup2EundeWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _backup2EundeListBox As System.Windows.Forms.ListBox
    Friend WithEvents _eundeWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _eundeWorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _eundeBufferLabel As System.Windows.Forms.Label
    Friend WithEvents _various1Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _various1WorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _various2WorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _various2BufferLabel As System.Windows.Forms.Label
    Friend WithEvents _various1BufferLabel As System.Windows.Forms.Label
    Friend WithEvents _various2Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _ownWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _ownWorkerLabel As System.Windows.Forms.Label
    Friend WithEvents _ownBufferLabel As System.Windows.Forms.Label
    Friend WithEvents _backup2Various1Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _backup2Various1ListBox As System.Windows.Forms.ListBox
    Friend WithEvents _backup2Various2ListBox As System.Windows.Forms.ListBox
    Friend WithEvents _backup2Various2Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _backup2OwnListBox As System.Windows.Forms.ListBox
    Friend WithEvents _backup2OwnWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents _adTimer As System.Windows.Forms.Timer
    Friend WithEvents _adLabel As System.Windows.Forms.Label
    Friend WithEvents _donateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _infoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _adPictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents _adPictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents _adPictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents _adPictureBox4 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A LinkLabel navigates nowhere by itself. A click only raises LinkClicked, and the handler
    ''' decides what to open.
    ''' </summary>
    Friend WithEvents _adLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _adTextLabel As System.Windows.Forms.Label
    Friend WithEvents _adButton As System.Windows.Forms.Button
    Friend WithEvents _adPictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents _adPictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents _adCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents _adCheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents _adPictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents _adGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _adInfoLabel As System.Windows.Forms.Label
    Friend WithEvents _adFooterLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A delegate handed to unmanaged code must stay reachable for as long as the native side can
    ''' call it. Keeping it in a field, rather than in a local variable, stops the garbage collector
    ''' from collecting it during a long copy.
    ''' </summary>
    Private _copyCallback As CopyProgressCallback

    ''' <summary>
    ''' Like every field here, this one is Nothing until something assigns it. Being WithEvents, its
    ''' events are bound through Handles clauses only after that assignment.
    ''' </summary>
    Friend WithEvents _mediaWatcher As FileWatcherManager
    Friend WithEvents _mainWorker As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Auto marshals the strings as Unicode on current Windows and calls the wide version of the
    ''' function. A Declare statement implicitly records the last Win32 error, so after a zero
    ''' return Marshal.GetLastWin32Error gives the cause. The call blocks until the copy ends, and
    ''' the progress routine runs on the calling thread, so calling it from the UI thread freezes
    ''' the window. That routine's return value controls the copy: 0 continues and 1 cancels, which
    ''' removes the partial target. lpData is handed unchanged to every call of the routine.
    ''' </summary>
    Private Declare Auto Function CopyFileEx Lib "kernel32.dll" (ByVal lpExistingfileName As String, _
                     ByVal lpNewFileName As String, _
                     ByVal lpProgressRoutine As CopyProgressCallback, _
                     ByVal lpData As Integer, _
                     ByVal pbCancel As Int32, _
                     ByVal dwCopyFlags As Integer _
                    ) As Integer

End Class
