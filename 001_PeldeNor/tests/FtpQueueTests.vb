' The FTP change queue (Form1.FtpQueue RunBackupWork on _ftpWorker, which StartPendingWorkers starts), the
' remote folder deletion it falls back on (Form1.TrayCancelFtpDelete PerformFtpBackup), and the scheduled FTP backup
' (Form1.Backup2Ftp RunBackup7 on _backup2FtpWorker, which CheckScheduledBackups starts).
<Collection("Programm")>
Public Class FtpQueueTests
    Implements IDisposable

    Private ReadOnly programm As Programm
    Private ReadOnly server As New FtpServer()
    Private ReadOnly quelle As String = Path.Combine(Path.GetTempPath(), "ftpquelle_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly konfiguration As String = Neben("backupconfig.un1")

    Public Sub New(programm As Programm)
        Me.programm = programm
        Directory.CreateDirectory(quelle)
        File.WriteAllText(Path.Combine(quelle, "a.txt"), "erste Datei")
        programm.Auf(Sub(f)
                         f._ftpListBox.Items.Clear()
                         f.lvdirnames.Items.Clear()
                         f.RichTextBox1.Clear()
                     End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        programm.Auf(Sub(f) f.cbxInitialisiere.Checked = False)
        For Each tabelle As String In {"ftpuploadsettings", "onlinebackup", "storagepath"}
            Sql(Datenbank.Datei, "DELETE FROM " & tabelle)
        Next
        For Each teil As String In {"", "-wal", "-shm"}
            File.Delete(konfiguration & teil)
        Next
        server.Dispose()
        Directory.Delete(quelle, True)
    End Sub

    ' The job runs only while cbxInitialisiere is ticked. Its settings read stops at a column named by
    ' a hidden text: that is reported and the job ends, before its FTP login.
    <Fact>
    Public Sub ChangeQueueRunsWhenTickedAndStopsAtItsHiddenSettingsColumn()
        Schema(konfiguration, "backupconfig.sql")
        Sql(konfiguration, "INSERT INTO programmsettings (bigid, encryption) VALUES (0, 0)")
        Sql(konfiguration, "INSERT INTO onlineconnection (bigid, onlinekonto, onlinename, port) VALUES (0, @p0, @p1, @p2)", "127.0.0.1", FtpServer.Benutzer, server.Port)
        Sql(konfiguration, "INSERT INTO einzelneinstellungen (bigid, smartbackcheck) VALUES (0, 0)")
        Sql(konfiguration, "INSERT INTO ordner2backup (bigid, quellpfad) VALUES (0, @p0)", Path.Combine(quelle, "a.txt"))
        Dim ende As Programm.Ende = programm.Lauf(Function(f) f._ftpWorker)
        Assert.Empty(ende.Meldungen)
        Assert.Null(ende.Fehler)

        programm.Auf(Sub(f) f.cbxInitialisiere.Checked = True)
        ende = programm.Lauf(Function(f) f._ftpWorker)
        Assert.Single(ende.Meldungen)
        Assert.Null(ende.Fehler)
        Assert.Equal(0, programm.Auf(Function(f) f._ftpListBox.Items.Count))
        Assert.DoesNotContain("USER", server.Protokoll)
    End Sub

    ' RunBackupWork's fallback when a remote item cannot be deleted as a file: the folder goes, with
    ' everything below it, over the login stored in Correction.sdf's ftpuploadsettings.
    <Fact>
    Public Sub DeletesARemoteFolderWithEverythingBelowIt()
        Directory.CreateDirectory(server.Datei("alt/unter/tief"))
        Directory.CreateDirectory(server.Datei("bleibt"))
        For Each name As String In {"alt/a.txt", "alt/unter/b.txt", "alt/unter/tief/c.txt", "bleibt/d.txt"}
            File.WriteAllText(server.Datei(name), name)
        Next
        Login(FtpServer.Kennwort)
        Assert.Null(Loesche("/alt"))
        Assert.False(Directory.Exists(server.Datei("alt")))
        Assert.True(File.Exists(server.Datei("bleibt/d.txt")))
        Assert.Contains(vbTab & vbTab & "/alt gelöscht", programm.Auf(Function(f) f._ftpListBox.Items.Cast(Of String)().ToList()))
    End Sub

    <Fact>
    Public Sub DeletionWithAWrongPasswordThrowsToItsCallerAndLeavesTheFolder()
        Directory.CreateDirectory(server.Datei("alt"))
        File.WriteAllText(server.Datei("alt/a.txt"), "a")
        Login("falsch")
        Assert.IsType(Of Net.WebException)(Loesche("/alt"))
        Assert.True(File.Exists(server.Datei("alt/a.txt")))
        Assert.True(Programm.Warte(Function() server.Protokoll.Contains("USER 'backup' failed login."), 10))
    End Sub

    ' Its first read (settings) stops at a column named by a hidden text and
    ' leaves the connection open: the read of its FTP login from onlinebackup reports that, and the
    ' next query ends the job before the login.
    <Fact>
    Public Sub ScheduledBackupStopsAtItsHiddenSettingsColumnBeforeTheLogin()
        Sql(Datenbank.Datei, "INSERT INTO onlinebackup (ftphost, ftpusername, ftppw, ftpport, targetdir) VALUES (@p0, @p1, @p2, @p3, @p4)", "127.0.0.1", FtpServer.Benutzer, FtpServer.Kennwort, server.Port, "/backup")
        Sql(Datenbank.Datei, "INSERT INTO storagepath (path) VALUES (@p0)", quelle)
        Sql(Datenbank.Datei, "INSERT INTO settings (encull7z, ftppw) VALUES (0, @p0)", FtpServer.Kennwort)
        Dim ende As Programm.Ende = programm.Lauf(Function(f) f._backup2FtpWorker)
        Dim meldungen As List(Of String) = ende.Meldungen
        Dim fehler As Exception = ende.Fehler
        Assert.Equal({"Index was outside the bounds of the array.", fehler.Message}, meldungen)
        Assert.IsType(Of InvalidOperationException)(fehler)
        Assert.Equal("BackupBGWorkerBusy", programm.Auf(Function(f) f._ftpWorkerLabel.Text))
        Assert.Contains(meldungen(1), programm.Auf(Function(f) f.RichTextBox1.Text))
        Assert.DoesNotContain("USER", server.Protokoll)
    End Sub

    Private Sub Login(kennwort As String)
        Sql(Datenbank.Datei, "INSERT INTO ftpuploadsettings (ftphost, ftpuser, ftppass, ftpport) VALUES (@p0, @p1, @p2, @p3)", "127.0.0.1", FtpServer.Benutzer, kennwort, server.Port)
    End Sub

    ' Runs PerformFtpBackup off the window's thread, as RunBackupWork calls it on _ftpWorker; gives
    ' what it threw.
    Private Function Loesche(pfad As String) As Exception
        Return AufEigenemFaden(GetType(Form1).GetMethod("PerformFtpBackup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance), programm.Fenster, New Object() {pfad}, 60)
    End Function
End Class
