' The tray icon and its menu (Form1.TrayCancelFtpDelete): show, double click and the three backup items (cancel: LocalBackupTests).
<Collection("Programm")>
Public Class TrayTests
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    <Fact>
    Public Sub ShowItemBringsBackTheHiddenMinimizedWindow()
        programm.Auf(Sub(f)
                         f.WindowState = FormWindowState.Minimized
                         f.Hide()
                         f._showMenuItem.PerformClick()
                     End Sub)
        Assert.True(programm.Auf(Function(f) f.Visible AndAlso f.WindowState = FormWindowState.Normal))
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheIconRestoresTheMinimizedWindow()
        programm.Auf(Sub(f)
                         f.WindowState = FormWindowState.Minimized
                         Loese(f._trayIcon, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                     End Sub)
        Assert.True(programm.Auf(Function(f) f.WindowState = FormWindowState.Normal AndAlso f.ShowInTaskbar))
    End Sub

    ' Each backup starter first refuses an empty job list with a message (the scheduler's and the
    ' database-server run's texts are hidden ones).
    <Theory>
    <InlineData("_watchMenuItem", "")>
    <InlineData("_fullBackupMenuItem", "")>
    <InlineData("BackupStarten", "")>
    <InlineData("_incrementalBackupMenuItem", "Es ist kein Job zum starten vorhanden! Bitte überprüfen Sie Ihre Konfiguration.")>
    <InlineData("Button15", "Es ist kein Job zum starten vorhanden! Bitte überprüfen Sie Ihre Konfiguration.")>
    Public Sub BackupItemRefusesAnEmptyJobList(name As String, text As String)
        KlickeAuf(programm, name)
        Assert.Equal(text, Meldung(10))
        Aufraeumen()
    End Sub

    ' With a job listed, the scheduler (watch) and the full run go on to their database, whose
    ' connection string is a hidden text: they stop there.
    <Theory>
    <InlineData("_watchMenuItem", "lvwJobs")>
    <InlineData("_fullBackupMenuItem", "ListView1")>
    Public Sub WithAJobListedTheRunStopsAtItsHiddenConnectionString(name As String, liste As String)
        Dim ausnahme As Exception = Fehler(programm, Sub(f)
                                                         Dim jobs As Object = Teil(f, liste)
                                                         jobs.Items.Add("Job")
                                                         Try
                                                             CType(Teil(f, name), ToolStripItem).PerformClick()
                                                         Finally
                                                             jobs.Items.Clear()
                                                         End Try
                                                     End Sub)
        Assert.IsType(Of ArgumentException)(ausnahme)
        Assert.Contains("SqlCeConnection", ausnahme.StackTrace)
    End Sub
End Class
