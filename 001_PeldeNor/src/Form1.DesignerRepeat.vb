Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend WithEvents fields rewire any Handles clause on assignment: a new object gets the
    ''' handlers and the old one loses them, so replacing a control in code keeps its events
    ''' working.
    ''' </summary>
    Friend WithEvents ActionButton1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread through the message loop, so a slow handler
    ''' freezes the window and no Tick overlaps another.
    ''' </summary>
    Friend WithEvents TickTimer2 As System.Windows.Forms.Timer
    Friend WithEvents TickTimer3 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpinnerIndicator8 As ProgressControls.Controls.CircularProgress
    Friend WithEvents SpinnerIndicator9 As ProgressControls.Controls.CircularProgress
    Friend WithEvents SpinnerIndicator10 As ProgressControls.Controls.CircularProgress
    Friend WithEvents MenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TickTimer12 As System.Windows.Forms.Timer
    ''' <summary>
    ''' DoWork runs on a pool thread and must not touch any control on this form. ProgressChanged
    ''' and RunWorkerCompleted come back on the thread that called RunWorkerAsync, so start workers
    ''' from the UI thread. Calling RunWorkerAsync again while IsBusy is True throws
    ''' InvalidOperationException.
    ''' </summary>
    Friend WithEvents Backup2Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents OptionsGroup14 As System.Windows.Forms.GroupBox
    Friend WithEvents SpinnerIndicator15 As ProgressControls.Controls.CircularProgress
    Friend WithEvents InfoLabel16 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel17 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel18 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel19 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel20 As System.Windows.Forms.Label
    Friend WithEvents BackgroundJob21 As System.ComponentModel.BackgroundWorker
    Friend WithEvents SpinnerIndicator22 As ProgressControls.Controls.CircularProgress
    Friend WithEvents SpinnerIndicator23 As ProgressControls.Controls.CircularProgress
    ''' <summary>
    ''' ListBox items are only changed on the UI thread; updates from a worker go through
    ''' ReportProgress or Invoke.
    ''' </summary>
    Friend WithEvents LogList24 As System.Windows.Forms.ListBox
    Friend WithEvents BackgroundJob25 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LogList26 As System.Windows.Forms.ListBox
    Friend WithEvents InfoLabel27 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel28 As System.Windows.Forms.Label
    Friend WithEvents LogList29 As System.Windows.Forms.ListBox
    Friend WithEvents BackgroundJob30 As System.ComponentModel.BackgroundWorker
    Friend WithEvents MainProgress As ProgressControls.Controls.CircularProgress
    Friend WithEvents InfoLabel32 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel33 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel34 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel35 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel36 As System.Windows.Forms.Label
    Friend WithEvents FreLabel As System.Windows.Forms.Label
    Friend WithEvents InfoLabel38 As System.Windows.Forms.Label
    Friend WithEvents MitLabel As System.Windows.Forms.Label
    Friend WithEvents InfoLabel40 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel41 As System.Windows.Forms.Label
    Friend WithEvents MenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoLabel43 As System.Windows.Forms.Label
    Friend WithEvents BackgroundJob44 As System.ComponentModel.BackgroundWorker
    Friend WithEvents OptionCheckBox45 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Setting Value outside Minimum..Maximum throws ArgumentOutOfRangeException, so clamp computed
    ''' percentages first, e.g. 101 becomes 100.
    ''' </summary>
    Friend WithEvents ProgressBar46 As System.Windows.Forms.ProgressBar
    Friend WithEvents InfoLabel47 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel48 As System.Windows.Forms.Label
    Friend WithEvents SpinnerIndicator49 As ProgressControls.Controls.CircularProgress
    Friend WithEvents LogList50 As System.Windows.Forms.ListBox
    Friend WithEvents InfoLabel51 As System.Windows.Forms.Label
    Friend WithEvents BackgroundJob52 As System.ComponentModel.BackgroundWorker
    Friend WithEvents InfoLabel53 As System.Windows.Forms.Label
    Friend WithEvents SpinnerIndicator54 As ProgressControls.Controls.CircularProgress
    Friend WithEvents BackgroundJob55 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LogList56 As System.Windows.Forms.ListBox
    Friend WithEvents ProgressBar57 As System.Windows.Forms.ProgressBar
    Friend WithEvents InfoLabel58 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel59 As System.Windows.Forms.Label
    Friend WithEvents SpinnerIndicator60 As ProgressControls.Controls.CircularProgress
    Friend WithEvents SpinnerIndicator61 As ProgressControls.Controls.CircularProgress
    Friend WithEvents BackgroundJob62 As System.ComponentModel.BackgroundWorker
    Friend WithEvents OptionCheckBox63 As System.Windows.Forms.CheckBox
    Friend WithEvents LogList64 As System.Windows.Forms.ListBox
    Friend WithEvents BackgroundJob65 As System.ComponentModel.BackgroundWorker
    Friend WithEvents InfoLabel66 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel67 As System.Windows.Forms.Label
    Friend WithEvents BackgroundJob68 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LogList69 As System.Windows.Forms.ListBox
    Friend WithEvents LogoPicture70 As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar71 As System.Windows.Forms.ProgressBar
End Class
