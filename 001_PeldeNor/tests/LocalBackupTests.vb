' PeldeNor's local backup jobs on the running window: the immediate backup (Form1.LocalImmediate RunBackup with
' Form1.LocalCopyFolder CopyFolder on _worker1), the sync of the change list (Form1.LocalSync RunBackup3 on _localWorker)
' and the scheduled backup (Form1.Backup2Local RunBackup6 on _backup2Worker).
<Collection("Programm")>
Public Class LocalBackupTests
    Implements IDisposable

    Private ReadOnly programm As Programm
    Private ReadOnly ordner As String = Path.Combine(Path.GetTempPath(), "peldenor-local-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly ziel As String = Path.Combine(ordner, "ziel")

    Public Sub New(programm As Programm)
        Me.programm = programm
        Directory.CreateDirectory(ordner)
        For Each tabelle As String In {"tb_ftp", "Options", "Onlinebackup", "SourceListBackup"}
            Sql(Datenbank.Datei, "DELETE FROM " & tabelle)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(ordner, True)
    End Sub

    ' A source folder with the given files (relative names, subfolders allowed) under the temp folder.
    Private Function Quelle(name As String, ParamArray dateien As String()) As String
        Dim pfad As String = Path.Combine(ordner, name)
        Directory.CreateDirectory(pfad)
        For Each datei As String In dateien
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(pfad, datei)))
            File.WriteAllText(Path.Combine(pfad, datei), "Inhalt von " & datei)
        Next
        Return pfad
    End Function

    ' The immediate backup as the backup button's worker runs it: the sources of tb_standardpath into
    ' the target of tb_directory; when abbrechen is set, the tray's cancel item (Form1.TrayCancelFtpDelete) is clicked
    ' once the first file is saved. Gives the BackupCounter rise.
    Private Function Sichere(ziel As String, abbrechen As Boolean, ParamArray quellen As String()) As Integer
        For Each tabelle As String In {"tb_standardpath", "tb_directory", "tb_optionen"}
            Sql(Datenbank.Datei, "DELETE FROM " & tabelle)
        Next
        For i As Integer = 0 To quellen.Length - 1
            Sql(Datenbank.Datei, "INSERT INTO tb_standardpath (id, standardpath) VALUES (@p0, @p1)", i + 1, quellen(i))
        Next
        Sql(Datenbank.Datei, "INSERT INTO tb_directory (id, zielpfad) VALUES (1, @p0)", ziel)
        Sql(Datenbank.Datei, "INSERT INTO tb_optionen (id, zeitstempel) VALUES (1, 0)")
        Dim zaehler As Integer = programm.Auf(Function(f) f.BackupCounter)
        programm.Auf(Sub(f) f._worker1.RunWorkerAsync())
        If abbrechen AndAlso Programm.Warte(Function() Directory.Exists(ziel) AndAlso Directory.EnumerateFiles(ziel, "*", SearchOption.AllDirectories).Any(), 30) Then
            programm.Auf(Sub(f) f._cancelBackupMenuItem.PerformClick())
        End If
        Assert.Equal(0, Lokal.Fertig(programm, Function(f) f._worker1))
        Return programm.Auf(Function(f) f.BackupCounter) - zaehler
    End Function

    ' Where the immediate backup puts a file of a source folder: the target, then the source path.
    Private Function Gesichert(quelle As String, datei As String) As String
        Return ziel & quelle & "/" & datei
    End Function

    <Fact>
    Public Sub ImmediateBackupCopiesBothSourceFoldersIntoTheTarget()
        Dim eins As String = Quelle("eins", "a.txt", "unter/b.txt")
        Dim zwei As String = Quelle("zwei", "c.txt")
        Dim protokoll As Integer = programm.Auf(Function(f) f._localListBox.Items.Count)
        Assert.Equal(1, Sichere(ziel, False, eins, zwei))
        Assert.Equal("Inhalt von a.txt", File.ReadAllText(Gesichert(eins, "a.txt")))
        Assert.Equal("Inhalt von unter/b.txt", File.ReadAllText(Gesichert(eins, "unter/b.txt")))
        Assert.Equal("Inhalt von c.txt", File.ReadAllText(Gesichert(zwei, "c.txt")))
        Assert.Equal(3, programm.Auf(Function(f) f._localListBox.Items.Cast(Of String)().Skip(protokoll).Count(Function(z) z.Contains(" was uploaded to: "))))
        Assert.Equal(3, programm.Auf(Function(f) f._progressBar2.Value))
    End Sub

    ' The options of WindowsSettings.sdf beside the program: zipped (".7z") and then encrypted with the password.
    <Fact>
    Public Sub ImmediateBackupZipsAndEncryptsAsTheOptionsSay()
        Dim optionen As String = Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "WindowsSettings.sdf")
        Schema(optionen, "WindowsSettings.sql")
        Try
            Sql(optionen, "INSERT INTO ALLEEINSTELLUNGEN (mitpasswort, passwort, verschluesseln, bitverschluesselung, odsverzeichnis, odsold, disableDAT) VALUES (1, 'geheim', 1, 0, 0, 0, 1)")
            Dim eins As String = Quelle("eins", "a.txt")
            Dim zwischenzip As String = Path.Combine(Path.GetDirectoryName(optionen), "Verschluesseltebackups", "a.txt.7z")
            File.Delete(zwischenzip)
            Sichere(ziel, False, eins)
            Assert.False(File.Exists(Gesichert(eins, "a.txt")))
            Assert.False(File.Exists(zwischenzip))
            Dim zip As String = Path.Combine(ordner, "a.zip")
            GetType(FileEncryptor).GetMethod("Transform", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {Gesichert(eins, "a.txt.7z"), zip, "geheim", FileEncryptor.EncryptionMode.starkverschluesseln, 4096, False})
            Using archiv As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zip), inhalt As New MemoryStream()
                archiv.Entries.Single().Extract(inhalt)
                Assert.Equal("Inhalt von a.txt", Text.Encoding.UTF8.GetString(inhalt.ToArray()))
            End Using

            ' A settings file that can't be read saves nothing, rather than the file in the clear.
            Sql(optionen, "ALTER TABLE ALLEEINSTELLUNGEN RENAME TO ALTE")
            Directory.Delete(ziel, True)
            Sichere(ziel, False, eins)
            Assert.False(File.Exists(Gesichert(eins, "a.txt")))
            Assert.True(programm.Auf(Function(f) f._localListBox.Items.Cast(Of String)().Any(Function(z) z.StartsWith("Error reading settings: "))))
        Finally
            DateiWeg(optionen)
        End Try
    End Sub

    ' With "Update meta-data" a saved file that has changed is saved again, also at the same size.
    <Fact>
    Public Sub UpdateRunSavesAChangedFileOfTheSameSize()
        Dim eins As String = Quelle("eins", "a.txt")
        programm.Auf(Sub(f) f.ComboZeiten.Text = "Update meta-data")
        Try
            Sichere(ziel, False, eins)
            Threading.Thread.Sleep(1100)
            File.WriteAllText(Path.Combine(eins, "a.txt"), "Inhalt von A.txt")
            Sichere(ziel, False, eins)
            Assert.Equal("Inhalt von A.txt", File.ReadAllText(Gesichert(eins, "a.txt")))
        Finally
            programm.Auf(Sub(f) f.ComboZeiten.Text = String.Empty)
        End Try
    End Sub

    ' A missing source folder is skipped, the other sources are saved, the run is counted as done
    ' (the backup button waits for that count) and no message stops it.
    <Fact>
    Public Sub ImmediateBackupGoesOnPastAMissingSourceFolder()
        Dim zwei As String = Quelle("zwei", "c.txt")
        Assert.Equal(1, Sichere(ziel, False, Path.Combine(ordner, "fehlt"), zwei))
        Assert.Equal("Inhalt von c.txt", File.ReadAllText(Gesichert(zwei, "c.txt")))
    End Sub

    ' A target that cannot be made (below a file): nothing is saved, the run is counted as done.
    <Fact>
    Public Sub ImmediateBackupToAnUnreachableTargetSavesNothingAndIsCounted()
        Dim eins As String = Quelle("eins", "a.txt")
        File.WriteAllText(Path.Combine(ordner, "datei"), "")
        Assert.Equal(1, Sichere(Path.Combine(ordner, "datei", "ziel"), False, eins))
        Assert.False(Directory.Exists(ziel))
    End Sub

    ' The tray's cancel item stops a running copy: of 300 files only those saved before the click are there.
    <Fact>
    Public Sub CancelItemStopsARunningImmediateBackup()
        Dim eins As String = Quelle("eins", Enumerable.Range(1, 300).Select(Function(i) i & ".txt").ToArray())
        Sichere(ziel, True, eins)
        Assert.InRange(Directory.GetFiles(ziel & eins).Length, 1, 299)
        Assert.Equal("Beende...", programm.Auf(Function(f) f.LblStatus.Text))
    End Sub

    ' A locked source file (opened by another program) goes through the hand-over files in
    ' CommonApplicationData: the request names it and where its copy goes, the backup waits for the
    ' helper's "backup_beendet" and saves that copy.
    <Fact>
    Public Sub ImmediateBackupHandsALockedFileToTheHelperAndSavesItsCopy()
        ' ReadCounter (Form1.ComparisonAndDriveWatch) reads the main window's SETTINGS table first.
        Sql(Datenbank.Datei, "CREATE TABLE IF NOT EXISTS SETTINGS (KEY_VAR nvarchar(4000), STRING_VAR nvarchar(4000), BOOL_VAR bit, LONG_VAR bigint, TEXT_VAR ntext)")
        Dim eins As String = Quelle("eins", "a.txt", "b.txt")
        Using gesperrt As New FileStream(Path.Combine(eins, "a.txt"), FileMode.Open, FileAccess.Read, FileShare.None)
            Using helfer As New Übergabe(gesperrt, "permanentes_backuptelegram.dat", "permanentes_backuptelegramstatus.dat", "backup_beendet")
                Sichere(ziel, False, eins)
                Assert.Equal(Path.Combine(eins, "a.txt"), helfer.Anfrage(0))
                Assert.Equal("nicht frei", helfer.Status())
            End Using
        End Using
        Assert.Equal("Inhalt von a.txt", File.ReadAllText(Gesichert(eins, "a.txt")))
        Assert.Equal("Inhalt von b.txt", File.ReadAllText(Gesichert(eins, "b.txt")))
    End Sub

    ' The sync of the change list as the pending-jobs timer's worker runs it, armed by the sync-end
    ' check box and the start button's "Backup beenden" or not; the window hides meanwhile (see
    ' Programm.Verborgen).
    Private Sub Synchronisiere(scharf As Boolean)
        programm.Auf(Sub(f)
                         f.CheckBox_Full_Backup_at_Sync_End.Checked = scharf
                         f.Button_Start_Backup.Text = "Backup beenden"
                     End Sub)
        Assert.Empty(programm.Lauf(Function(f) f._localWorker).Meldungen)
    End Sub

    ' "Datei" rows are copied below the target (the path without its first three characters, a Windows
    ' drive root such as "C:\"; here "/tm"), "Deleted" rows removed there and dropped from the list,
    ' "Directory" rows renamed there and marked done.
    <Fact>
    Public Sub SyncCopiesDeletesAndRenamesTheChangeListInTheTarget()
        Dim herkunft As String = Quelle("quelle", "a.txt")
        Dim gespiegelt As String = Path.Combine(ziel, herkunft.Substring(3))
        Directory.CreateDirectory(gespiegelt)
        File.WriteAllText(Path.Combine(gespiegelt, "alt.txt"), "")
        File.WriteAllText(Path.Combine(gespiegelt, "vorher.txt"), "umbenannt")
        Sql(Datenbank.Datei, "INSERT INTO Onlinebackup (moveall, destinationdir) VALUES (0, @p0)", ziel)
        Sql(Datenbank.Datei, "INSERT INTO SourceListBackup (ID, Filestobackup, SourceMode) VALUES (1, @p0, 'Datei')", Path.Combine(herkunft, "a.txt"))
        Sql(Datenbank.Datei, "INSERT INTO SourceListBackup (ID, Filestobackup, SourceMode) VALUES (2, @p0, 'Deleted')", Path.Combine(herkunft, "alt.txt"))
        Sql(Datenbank.Datei, "INSERT INTO SourceListBackup (ID, Filestobackup, Watcher, SourceMode) VALUES (3, @p0, @p1, 'Directory')", Path.Combine(herkunft, "neu.txt"), Path.Combine(herkunft, "vorher.txt"))
        Synchronisiere(True)
        Assert.Equal("Inhalt von a.txt", File.ReadAllText(Path.Combine(gespiegelt, "a.txt")))
        Assert.False(File.Exists(Path.Combine(gespiegelt, "alt.txt")))
        Assert.Equal("umbenannt", File.ReadAllText(Path.Combine(gespiegelt, "neu.txt")))
        Assert.Equal("1|Datei|3|", String.Join("|", Zeilen(Datenbank.Datei, "SELECT ID, SourceMode FROM SourceListBackup ORDER BY ID")))
        ' The copied row's path goes into its own Watcher only.
        Assert.Equal({Path.Combine(herkunft, "vorher.txt")}, Zeilen(Datenbank.Datei, "SELECT Watcher FROM SourceListBackup WHERE ID = 3"))
    End Sub

    ' With zipping on (Options.ChecksumMethod), the copy in the target is the source file's archive.
    <Fact>
    Public Sub SyncWithZippingCopiesTheArchive()
        Dim herkunft As String = Quelle("quelle", "a.txt")
        Sql(Datenbank.Datei, "INSERT INTO Options (FullBackupAtEnd, ChecksumMethod) VALUES (0, 1)")
        Sql(Datenbank.Datei, "INSERT INTO Onlinebackup (moveall, destinationdir) VALUES (0, @p0)", ziel)
        Sql(Datenbank.Datei, "INSERT INTO SourceListBackup (ID, Filestobackup, SourceMode) VALUES (1, @p0, 'Datei')", Path.Combine(herkunft, "a.txt"))
        Synchronisiere(True)
        Using archiv As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Path.Combine(ziel, herkunft.Substring(3), "a.txt")), inhalt As New MemoryStream()
            archiv.Entries.Single().Extract(inhalt)
            Assert.Equal("Inhalt von a.txt", Text.Encoding.UTF8.GetString(inhalt.ToArray()))
        End Using
    End Sub

    ' Unarmed (the check box off), the timer's sync stops itself and leaves the list as it is.
    <Fact>
    Public Sub SyncDoesNothingUnlessArmed()
        Dim herkunft As String = Quelle("quelle", "a.txt")
        Sql(Datenbank.Datei, "INSERT INTO Onlinebackup (moveall, destinationdir) VALUES (0, @p0)", ziel)
        Sql(Datenbank.Datei, "INSERT INTO SourceListBackup (ID, Filestobackup, SourceMode) VALUES (1, @p0, 'Datei')", Path.Combine(herkunft, "a.txt"))
        Synchronisiere(False)
        Assert.False(Directory.Exists(ziel))
        Assert.Equal("1|Datei", String.Join("|", Zeilen(Datenbank.Datei, "SELECT ID, SourceMode FROM SourceListBackup")))
    End Sub

    ' The scheduled backup (started by the backup2 timer at the set time) stops at its first
    ' connection, whose connection string is a hidden text.
    <Fact>
    Public Sub ScheduledBackupStopsAtItsHiddenConnectionString()
        Dim fehler As Exception = Nothing, fertig As Boolean = False
        Dim ende As System.ComponentModel.RunWorkerCompletedEventHandler = Sub(sender, e)
                                                                                  fehler = e.Error
                                                                                  fertig = True
                                                                              End Sub
        programm.Auf(Sub(f)
                         AddHandler f._backup2Worker.RunWorkerCompleted, ende
                         f._backup2Worker.RunWorkerAsync()
                     End Sub)
        Assert.True(Programm.Warte(Function() fertig, 60))
        programm.Auf(Sub(f) RemoveHandler f._backup2Worker.RunWorkerCompleted, ende)
        Assert.IsType(Of ArgumentException)(fehler)
    End Sub
End Class

' Rows of the program's databases, written as the tests need them, and the files of their schemas.
Public Module Lokal
    ' Waits until the job that code started on the window's thread is handled and its worker is done;
    ' the message boxes shown meanwhile are closed as a user would. Gives their number.
    Public Function Fertig(programm As Programm, worker As Func(Of Form1, System.ComponentModel.BackgroundWorker), Optional gestartet As IAsyncResult = Nothing) As Integer
        Dim gesehen As New HashSet(Of Form)
        Assert.True(Programm.Warte(Function()
                                       gesehen.UnionWith(Programm.SchliesseDialoge())
                                       Return (gestartet Is Nothing OrElse gestartet.IsCompleted) AndAlso Not programm.Auf(Function(f) worker(f).IsBusy)
                                   End Function, 60))
        Return gesehen.Count
    End Function

    Public Sub DateiWeg(datei As String)
        For Each teil As String In {"", "-wal", "-shm"}
            File.Delete(datei & teil)
        Next
    End Sub
End Module

' The helper that copies a file another program holds locked, as the backup routines expect it: the
' request file in CommonApplicationData names the locked file (line one) and where its copy goes
' (line two); the helper copies it (here through the test's own handle) and only then writes the
' status file with its done marker. The files are removed again at the end.
Public Class Übergabe
    Implements IDisposable

    Private ReadOnly anfrageDatei As String, statusDatei As String
    Private ReadOnly helfer As Threading.Thread
    Public Anfrage As String()

    Public Sub New(gesperrt As FileStream, anfrage As String, status As String, fertig As String)
        Dim daten As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        anfrageDatei = Path.Combine(daten, anfrage)
        statusDatei = Path.Combine(daten, status)
        File.Delete(anfrageDatei)
        File.Delete(statusDatei)
        helfer = New Threading.Thread(Sub()
                                          If Not Programm.Warte(Function()
                                                                    Try
                                                                        Me.Anfrage = File.ReadAllLines(anfrageDatei)
                                                                        Return Me.Anfrage.Length = 2
                                                                    Catch ex As IOException
                                                                        Return False
                                                                    End Try
                                                                End Function, 60) Then Return
                                          Using kopie As New FileStream(Me.Anfrage(1).Replace("\", "/"), FileMode.Create)
                                              gesperrt.CopyTo(kopie)
                                          End Using
                                          File.WriteAllText(statusDatei, fertig)
                                      End Sub)
        helfer.Start()
    End Sub

    Public Function Status() As String
        Return File.ReadAllText(statusDatei).TrimEnd()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        helfer.Join()
        File.Delete(anfrageDatei)
        File.Delete(statusDatei)
    End Sub
End Class
