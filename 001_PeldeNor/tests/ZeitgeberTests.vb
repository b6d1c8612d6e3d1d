' The window's timers: the change queue's timer starts the pending workers (Form1.LoadAndPendingJobs), the backup2
' schedule (Form1.Backup2Schedule) and the database queue (Form1.DatabaseQueueTimer) tick into their jobs.
<Collection("Programm")>
Public Class ZeitgeberTests
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    ' Each worker starts when its marker label shows the shared text, a hidden one (empty here),
    ' and its buffer label gets that text.
    <Fact>
    Public Sub ExtraCheckTimerStartsThePendingWorkers()
        Dim ergebnis As Boolean() = programm.Auf(
            Function(f)
                Dim puffer As Label() = {f._cloudmeBufferLabel, f._tonlineBufferLabel, f._stratoBufferLabel, f._eundeBufferLabel, f._various1BufferLabel, f._various2BufferLabel, f._ownBufferLabel}
                For Each label As Label In puffer
                    label.Text = "wartet"
                Next
                Loese(f._extraCheckTimer, "OnTick", EventArgs.Empty)
                Dim arbeiter As ComponentModel.BackgroundWorker() = {f._localWorker, f._ftpWorker, f._dropboxWorker, f._cloudmeWorker, f._tonlineWorker, f._stratoWorker, f._eundeWorker, f._various1Worker, f._various2Worker, f._ownWorker}
                Return arbeiter.Select(Function(w) w.IsBusy).Concat(puffer.Select(Function(l) l.Text = "")).ToArray()
            End Function)
        Assert.All(ergebnis, Sub(wahr) Assert.True(wahr))
    End Sub

    ' Both jobs open Correction.sdf with a hidden connection string and stop there.
    <Theory>
    <InlineData("_backup2Timer", "CheckScheduledBackups")>
    <InlineData("_dbBackupTimer", "BackupDatabase")>
    Public Sub TimerTickStopsAtTheHiddenConnectionString(timer As String, job As String)
        Dim ausnahme As Exception = Fehler(programm, Sub(f) Loese(Teil(f, timer), "OnTick", EventArgs.Empty))
        Assert.IsType(Of ArgumentException)(ausnahme)
        Assert.Contains("Form1." & job, ausnahme.StackTrace)
    End Sub
End Class
