Imports System.ComponentModel

' PeldeNor's cloud backup jobs, each started on the worker the program joins it to, storing through
' the SharpBox stand-in into a temp folder that stands for the cloud.
<Collection("Programm")>
Public Class CloudBackupTests
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
        programm.Auf(Sub(f) f.RichTextBox1.Clear())
    End Sub

    ' Dropbox change queue (Form1.DropboxQueue RunBackup4 on _dropboxWorker): a new file is uploaded, a
    ' removed one deleted and a renamed one renamed in the Dropbox folder; the deleted row leaves
    ' the queue. The queue holds Windows-shaped paths ("\." in the place of "C:").
    <Fact>
    Public Sub DropboxQueueUploadsDeletesAndRenames()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Dim token As String = BeimProgramm("Settings.ini")
        Try
            DropboxToken(token)
            Dim dort As String = Path.Combine(wolke, "DropBox", quelle.TrimStart("/"c))
            Directory.CreateDirectory(dort)
            File.WriteAllText(Path.Combine(dort, "alt.txt"), "old")
            File.WriteAllText(Path.Combine(dort, "b.txt"), "before")
            Dim windows As String = "\." & quelle.Replace("/", "\") & "\"
            Sql(Datenbank.Datei, "DELETE FROM uebersicht")
            Sql(Datenbank.Datei, "INSERT INTO uebersicht (ID, Verzeichnis, Backuptyp) VALUES (1, @p0, 'Datei')", windows & "a.txt")
            Sql(Datenbank.Datei, "INSERT INTO uebersicht (ID, Verzeichnis, Backuptyp) VALUES (2, @p0, 'Farbe')", windows & "alt.txt")
            Sql(Datenbank.Datei, "INSERT INTO uebersicht (ID, Verzeichnis, Original_Verzeichnis, Backuptyp) VALUES (3, @p0, @p1, 'Namensänderung')", windows & "neu.txt", windows & "b.txt")
            DropboxAn(programm)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._dropboxWorker)

            Assert.Null(ende.Fehler)
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(dort, "a.txt")))
            Assert.False(File.Exists(Path.Combine(dort, "alt.txt")))
            Assert.Equal("before", File.ReadAllText(Path.Combine(dort, "neu.txt")))
            Assert.False(File.Exists(Path.Combine(dort, "b.txt")))
            Assert.Equal(0, Zahl("SELECT COUNT(*) FROM uebersicht WHERE ID = 2"))
        Finally
            File.Delete(token)
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' Without a Dropbox token the queue says so, Dropbox refuses the login and nothing is stored.
    <Fact>
    Public Sub DropboxQueueWithoutTokenIsRefused()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            File.Delete(BeimProgramm("Settings.ini"))
            Sql(Datenbank.Datei, "DELETE FROM uebersicht")
            Sql(Datenbank.Datei, "INSERT INTO uebersicht (ID, Verzeichnis, Backuptyp) VALUES (1, @p0, 'Datei')", "\." & quelle.Replace("/", "\") & "\a.txt")
            DropboxAn(programm)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._dropboxWorker)

            Assert.IsType(Of UnauthorizedAccessException)(ende.Fehler)
            Assert.Equal(1, ende.Meldungen.Count)
            Assert.False(Directory.Exists(Path.Combine(wolke, "DropBox")))
        Finally
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' Dropbox backup2 (Form1.Backup2Dropbox RunBackup8 on _backup2DropboxWorker): every file of the listed
    ' source folders goes up, in a folder per local folder. The job then sleeps a minute, so the
    ' test waits for its "fertig" only.
    <Fact>
    Public Sub DropboxBackup2UploadsTheSourceFolders()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Dim token As String = BeimProgramm("info.osb")
        Try
            DropboxToken(token)
            Sql(Datenbank.Datei, "DELETE FROM list_dirz")
            Sql(Datenbank.Datei, "DELETE FROM einstell_login")
            Sql(Datenbank.Datei, "INSERT INTO list_dirz (pfade) VALUES (@p0)", quelle)
            Sql(Datenbank.Datei, "INSERT INTO einstell_login (ID, login_show) VALUES (1, 0)")
            ' Settings that can't be read (a column is missing) stop the job before it uploads.
            Sql(Datenbank.Datei, "ALTER TABLE SETTINGS DROP COLUMN ID")
            Try
                programm.Auf(Sub(f) f._backup2DropboxWorker.RunWorkerAsync())
                Assert.True(Programm.Warte(Function() Not programm.Auf(Function(f) f._backup2DropboxWorker.IsBusy), 30))
            Finally
                Sql(Datenbank.Datei, "ALTER TABLE SETTINGS ADD COLUMN ID int")
            End Try
            Assert.NotEqual("fertig", programm.Auf(Function(f) f._mainStatusLabel.Text))
            Assert.False(File.Exists(Path.Combine(Ordner(wolke, "DropBox", "", quelle), "a.txt")))
            Dim fehler As Exception = Nothing
            programm.Auf(Sub(f)
                             f._mainStatusLabel.Text = String.Empty
                             AddHandler f._backup2DropboxWorker.RunWorkerCompleted, Sub(s, e) fehler = e.Error
                             f._backup2DropboxWorker.RunWorkerAsync()
                         End Sub)

            Assert.True(Programm.Warte(Function()
                                           Programm.SchliesseDialoge()
                                           Return fehler IsNot Nothing OrElse programm.Auf(Function(f) f._mainStatusLabel.Text) = "fertig"
                                       End Function, 60), "no fertig")
            Assert.Null(fehler)
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(Ordner(wolke, "DropBox", "", quelle), "a.txt")))
            Assert.Equal("beta", File.ReadAllText(Path.Combine(Ordner(wolke, "DropBox", "", Path.Combine(quelle, "sub")), "b.txt")))
        Finally
            File.Delete(token)
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' CloudMe immediate (Form1.CloudmeImmediate RunBackup9 on _worker4): logs in with the stored account and
    ' uploads the files of the last target's source folder.
    <Fact>
    Public Sub CloudMeImmediateUploadsTheSourceFolder()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            Sql(Datenbank.Datei, "DELETE FROM account")
            Sql(Datenbank.Datei, "DELETE FROM Letzterziel")
            Sql(Datenbank.Datei, "INSERT INTO account (Boxmail, Eunderpwd) VALUES ('user', 'secret')")
            Sql(Datenbank.Datei, "INSERT INTO Letzterziel (Pfad, Verbindung) VALUES (@p0, 0)", quelle)
            programm.Auf(Sub(f) f._cloudmeCheckBox.Checked = True)

            ' A plan that can't be read stops the job before it uploads anything.
            Sql(Datenbank.Datei, "ALTER TABLE Backupplan RENAME TO Backupplan_weg")
            Try
                Assert.Null(programm.Lauf(Function(f) f._worker4).Fehler)
            Finally
                Sql(Datenbank.Datei, "ALTER TABLE Backupplan_weg RENAME TO Backupplan")
            End Try
            Assert.Contains("Backupplan", Protokoll(programm))
            Assert.Empty(Directory.GetFileSystemEntries(wolke))

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._worker4)

            Assert.Null(ende.Fehler)
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(Ordner(wolke, "CloudMe", "", quelle), "a.txt")))
            Assert.Equal("beta", File.ReadAllText(Path.Combine(Ordner(wolke, "CloudMe", "", Path.Combine(quelle, "sub")), "b.txt")))
            Assert.Contains("Backup Dateipfad angelegt " & Path.Combine(quelle, "a.txt"), Protokoll(programm))

            ' Zipped and then encrypted, the zip made on the way is deleted too.
            Sql(Datenbank.Datei, "INSERT INTO Backupplan (Verschluesseln, Eunderpwd, Komprimation, UP) VALUES (1, 'geheim', 1, 1)")
            Try
                Assert.Null(programm.Lauf(Function(f) f._worker4).Fehler)
            Finally
                Sql(Datenbank.Datei, "DELETE FROM Backupplan")
            End Try
            Assert.Empty(Directory.GetFiles(BeimProgramm("seperate"), "a.txt.zip"))
        Finally
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' Without a stored account CloudMe refuses the login, which the job logs before it stops.
    <Fact>
    Public Sub CloudMeImmediateWithoutAccountIsRefused()
        Dim wolke As String = NeueWolke()
        Try
            Sql(Datenbank.Datei, "DELETE FROM account")
            programm.Auf(Sub(f) f._cloudmeCheckBox.Checked = True)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._worker4)

            Assert.Null(ende.Fehler)
            Assert.Contains("Anmeldung gescheitert", Protokoll(programm))
            Assert.Empty(Directory.GetFileSystemEntries(wolke))
        Finally
            OrdnerWeg(wolke)
        End Try
    End Sub

    ' HiDrive immediate (Form1.StratoImmediate DoBackupWork2 on _worker7): with the account of the licence
    ' table it uploads the files of its source folders. Its closing notice is a hidden SQL text,
    ' whose failure shows one message box.
    <Fact>
    Public Sub HiDriveImmediateUploadsTheSourceFolder()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            Sql(Datenbank.Datei, "DELETE FROM tablebackuponlinelizenz")
            Sql(Datenbank.Datei, "DELETE FROM tablebackupwhatstuff")
            Sql(Datenbank.Datei, "INSERT INTO tablebackuponlinelizenz (passwort, directoreis) VALUES ('user', 'secret')")
            Sql(Datenbank.Datei, "INSERT INTO tablebackupwhatstuff (virfirst) VALUES (@p0)", quelle)
            programm.Auf(Sub(f) f._stratoCheckBox.Checked = True)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._worker7)

            Assert.Null(ende.Fehler)
            Assert.Equal(1, ende.Meldungen.Count)
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(Ordner(wolke, "HiDrive", "", quelle), "a.txt")))
            Assert.Equal("beta", File.ReadAllText(Path.Combine(Ordner(wolke, "HiDrive", "", Path.Combine(quelle, "sub")), "b.txt")))
        Finally
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' Without the licence table's account HiDrive refuses the login and nothing is stored.
    <Fact>
    Public Sub HiDriveImmediateWithoutLicenceAccountIsRefused()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            Sql(Datenbank.Datei, "DELETE FROM tablebackuponlinelizenz")
            Sql(Datenbank.Datei, "DELETE FROM tablebackupwhatstuff")
            Sql(Datenbank.Datei, "INSERT INTO tablebackupwhatstuff (virfirst) VALUES (@p0)", quelle)
            programm.Auf(Sub(f) f._stratoCheckBox.Checked = True)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._worker7)

            Assert.Null(ende.Fehler)
            Assert.Equal(0, ende.Meldungen.Count)
            Assert.Empty(Directory.GetFileSystemEntries(wolke))
        Finally
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' HiDrive change queue (Form1.StratoQueue RunBackup12 on _stratoWorker): a changed file is uploaded
    ' into its folder, and a removed one deleted there and dropped from the queue. The queue holds
    ' Windows-shaped paths ("\." in the place of "C:").
    <Fact>
    Public Sub HiDriveQueueUploadsAndDeletes()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            Dim dort As String = Path.Combine(wolke, "HiDrive", quelle.TrimStart("/"c))
            Directory.CreateDirectory(dort)
            File.WriteAllText(Path.Combine(dort, "alt.txt"), "old")
            Dim windows As String = "\." & quelle.Replace("/", "\") & "\"
            Sql(Datenbank.Datei, "DELETE FROM deftable")
            Sql(Datenbank.Datei, "DELETE FROM start")
            Sql(Datenbank.Datei, "INSERT INTO deftable (ftp_user, max_io_requests) VALUES ('user', 'secret')")
            Sql(Datenbank.Datei, "INSERT INTO start (id, starter, spalte3) VALUES (1, @p0, 'Changed')", windows & "a.txt")
            Sql(Datenbank.Datei, "INSERT INTO start (id, starter, spalte3) VALUES (2, @p0, 'Delete')", windows & "alt.txt")
            programm.Auf(Sub(f)
                             f._stratoCheckBox.Checked = True
                             f._stratoWorkerLabel.Text = "Idle"
                         End Sub)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._stratoWorker)

            Assert.Null(ende.Fehler)
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(dort, "a.txt")))
            Assert.False(File.Exists(Path.Combine(dort, "alt.txt")))
            Assert.Equal(0, Zahl("SELECT COUNT(*) FROM start WHERE id = 2"))
        Finally
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' Without a stored user HiDrive refuses the queue's login, which is logged.
    <Fact>
    Public Sub HiDriveQueueWithoutUserIsRefused()
        Dim wolke As String = NeueWolke()
        Try
            Sql(Datenbank.Datei, "DELETE FROM deftable")
            programm.Auf(Sub(f)
                             f._stratoCheckBox.Checked = True
                             f._stratoWorkerLabel.Text = "Idle"
                         End Sub)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._stratoWorker)

            Assert.Null(ende.Fehler)
            Assert.Contains("Connection error", Protokoll(programm))
            Assert.Empty(Directory.GetFileSystemEntries(wolke))
        Finally
            OrdnerWeg(wolke)
        End Try
    End Sub

    ' 1&1 immediate (Form1.EundeImmediate RunBackup14 on _worker8): its account is read with hidden SQL, so
    ' the SmartDrive login has no user and is refused, which the job logs.
    <Fact>
    Public Sub EundeImmediateStopsAtTheLoginWithoutItsHiddenAccountQuery()
        Dim wolke As String = NeueWolke()
        Try
            programm.Auf(Sub(f) f._eundeCheckBox.Checked = True)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._worker8)

            Assert.Null(ende.Fehler)
            Assert.Contains("FTP1 Server nicht verfügbar", Protokoll(programm))
            Assert.Empty(Directory.GetFileSystemEntries(wolke))
        Finally
            OrdnerWeg(wolke)
        End Try
    End Sub

    ' various2 immediate (Form1.Various2Immediate RunBackup16 on _worker10): WebDAV server and account from the
    ' settings, files uploaded below "SYLERIX Backup" in the server's folder.
    <Fact>
    Public Sub WebDavImmediateUploadsTheSourceFolder()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            WebDavEinstellungen("user", quelle)
            programm.Auf(Sub(f) f._various2CheckBox.Checked = True)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._worker10)

            Assert.Null(ende.Fehler)
            Dim oben As String = Path.Combine("WebDav_127.0.0.1_dav", "SYLERIX Backup")
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(Ordner(wolke, oben, "", quelle), "a.txt")))
            Assert.Equal("beta", File.ReadAllText(Path.Combine(Ordner(wolke, oben, "", Path.Combine(quelle, "sub")), "b.txt")))
        Finally
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' A source folder that is gone lists no file; the folders after it are still uploaded.
    <Fact>
    Public Sub WebDavImmediateGoesOnPastAMissingSourceFolder()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            WebDavEinstellungen("user", quelle & "-fehlt")
            Sql(Datenbank.Datei, "INSERT INTO pfad (pfad) VALUES (@p0)", quelle)
            programm.Auf(Sub(f) f._various2CheckBox.Checked = True)

            Assert.Null(programm.Lauf(Function(f) f._worker10).Fehler)
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(Ordner(wolke, Path.Combine("WebDav_127.0.0.1_dav", "SYLERIX Backup"), "", quelle), "a.txt")))
        Finally
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' With the zip option alone the upload is the file's archive, under the name it was renamed to;
    ' with encryption too, the archive encrypted in its own place.
    <Fact>
    Public Sub WebDavImmediateUploadsTheZipOrTheEncryptedZipAsTheOptionsSay()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            WebDavEinstellungen("user", quelle)
            Sql(Datenbank.Datei, "INSERT INTO Optionen (verschluesselung, passwort, AES128, zip) VALUES (0, 'schluessel', 1, 1)")
            programm.Auf(Sub(f) f._various2CheckBox.Checked = True)
            Dim oben As String = Ordner(wolke, Path.Combine("WebDav_127.0.0.1_dav", "SYLERIX Backup"), "", quelle)

            Assert.Null(programm.Lauf(Function(f) f._worker10).Fehler)
            Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Path.Combine(oben, "a.txt.zip.zip"))
                Assert.Single(zip.Entries)
            End Using

            Sql(Datenbank.Datei, "UPDATE Optionen SET verschluesselung = 1")
            Assert.Null(programm.Lauf(Function(f) f._worker10).Fehler)
            Dim entschluesselt As String = Path.Combine(quelle, "a.zip")
            GetType(FileEncryptor).GetMethod("Transform", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {Path.Combine(oben, "a.txt.zip"), entschluesselt, "schluessel", FileEncryptor.EncryptionMode.Aes128, 4096, False})
            Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(entschluesselt)
                Assert.Single(zip.Entries)
            End Using
        Finally
            Sql(Datenbank.Datei, "DELETE FROM Optionen")
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' Without a user the WebDAV server refuses; the job ends its run before storing anything.
    <Fact>
    Public Sub WebDavImmediateWithoutUserIsRefused()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            WebDavEinstellungen("", quelle)
            programm.Auf(Sub(f) f._various2CheckBox.Checked = True)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._worker10)

            Assert.Null(ende.Fehler)
            Assert.Equal("beendet", programm.Auf(Function(f) f._startButton.Text))
            Assert.Empty(Directory.GetFileSystemEntries(wolke))
        Finally
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' Own cloud immediate (Form1.OwnCloudImmediate RunBackup17 on _worker11): it logs in to the WebDAV server of
    ' einstellungen_oline and lists the files of the listed folder, but cuts each path at its last
    ' backslash, which Mono's paths lack: each upload is logged as failed.
    <Fact>
    Public Sub OwnCloudImmediateLogsInAndFailsAtItsWindowsPaths()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            Sql(Datenbank.Datei, "DELETE FROM laufwerksauswahl_backup")
            Sql(Datenbank.Datei, "INSERT INTO laufwerksauswahl_backup (bucname) VALUES (@p0)", quelle)
            programm.Auf(Sub(f) f._ownCheckBox.Checked = True)
            ' Without a stored server the run ends as at a failed login.
            Assert.Null(programm.Lauf(Function(f) f._worker11).Fehler)
            Assert.Contains("Verbindung zum Server fehlgeschlagen!", Protokoll(programm))
            Sql(Datenbank.Datei, "INSERT INTO einstellungen_oline (buname, passwort, Server) VALUES ('user', 'secret', 'http://127.0.0.1/dav')")

            Dim ende As Programm.Ende = programm.Lauf(Function(f) f._worker11)

            Assert.Null(ende.Fehler)
            Assert.Equal(2, programm.Auf(Function(f) f._ownListBox.Items.Count))
            Assert.Equal(2, Split(Protokoll(programm), "Probleme beim Upload").Length - 1)
            Assert.True(Directory.Exists(Path.Combine(wolke, "WebDav_127.0.0.1_dav")))
        Finally
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' The database-server run (Form1.DatabaseServerRun's start, Button15) with a job listed starts the ticked job,
    ' here various2 on _worker10, waits for it and reports the run done.
    <Fact>
    Public Sub ServerRunStartsTheTickedJobAndReportsItsEnd()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            WebDavEinstellungen("user", quelle)
            StarteServerlauf(False)
            ' The window hides while the job runs (see Programm.Verborgen): the click has come first.
            Assert.True(programm.Verborgen(Function() Programm.Warte(Function() Programm.SchliesseDialoge() IsNot Nothing AndAlso programm.Auf(Function(f) f._mainStatusLabel.Text) = "Backup beendet. Bereit", 60)))
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(Ordner(wolke, Path.Combine("WebDav_127.0.0.1_dav", "SYLERIX Backup"), "", quelle), "a.txt")))
        Finally
            programm.Auf(Sub(f) f.lvwJobs.Items.Clear())
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' Started while the ticked job's worker is still busy, the run waits for that worker to end, then
    ' runs the job once more, and only then reports the run done.
    <Fact>
    Public Sub ServerRunWaitsForAWorkerStillBusyAndRunsItsJobAgain()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Dim laeufe As Integer = 0
        Dim gezaehlt As System.ComponentModel.RunWorkerCompletedEventHandler = Sub(s, e) laeufe += 1
        Try
            WebDavEinstellungen("user", quelle)
            programm.Auf(Sub(f) AddHandler f._worker10.RunWorkerCompleted, gezaehlt)
            StarteServerlauf(True)
            Assert.True(programm.Verborgen(Function() Programm.Warte(Function() Programm.SchliesseDialoge() IsNot Nothing AndAlso laeufe = 2 AndAlso programm.Auf(Function(f) f._mainStatusLabel.Text) = "Backup beendet. Bereit", 60)))
        Finally
            programm.Auf(Sub(f)
                             RemoveHandler f._worker10.RunWorkerCompleted, gezaehlt
                             f.lvwJobs.Items.Clear()
                         End Sub)
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' SmartDrive backup2 (Form1.Backup2Eunde RunBackup18 on _backup2EundeWorker): logs in with the account of
    ' einstellungen and uploads the files of its list, each into its folder. Its closing notice reads columns
    ' the settings table lacks (reported), then it sleeps a minute: the test waits for that report.
    <Fact>
    Public Sub SmartDriveBackup2UploadsTheListedFiles()
        Dim wolke As String = NeueWolke(), quelle As String = NeueQuelle()
        Try
            Sql(Datenbank.Datei, "DELETE FROM einstellungen")
            Sql(Datenbank.Datei, "DELETE FROM Directories")
            Sql(Datenbank.Datei, "INSERT INTO einstellungen (dropboxusername, dropboxpass) VALUES ('user', 'secret')")
            Sql(Datenbank.Datei, "INSERT INTO Directories (SourceDirectory_value) VALUES (@p0)", quelle)
            Dim bericht As String = programm.Verborgen(Function()
                                                          programm.Auf(Sub(f)
                                                                           f._backup2EundeListBox.Items.Add("\." & quelle.Replace("/", "\") & "\a.txt")
                                                                           f._backup2EundeWorker.RunWorkerAsync()
                                                                       End Sub)
                                                          Return Meldung(30)
                                                      End Function)

            Assert.Contains("no such column: put_notifications_bool", bericht)
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(wolke, "SmartDrive", quelle.TrimStart("/"c), "a.txt")))
        Finally
            programm.Auf(Sub(f) f._backup2EundeListBox.Items.Clear())
            OrdnerWeg(wolke, quelle)
        End Try
    End Sub

    ' Clicks the database-server run's start with only various2 ticked and a job listed; with
    ' beschaeftigt, _worker10 is started just before, so it is still busy at the click.
    Private Sub StarteServerlauf(beschaeftigt As Boolean)
        programm.Auf(Sub(f) f._mainStatusLabel.Text = "")
        Klicke(programm, Sub(f)
                             For Each schalter As CheckBox In {f.mssql_checkbox, f.mysql_checkbox, f.maxdb_checkbox, f._cloudmeCheckBox, f._tonlineCheckBox, f._stratoCheckBox, f.exchange_checkbox, f.outlook_checkbox, f._ownCheckBox}
                                 schalter.Checked = False
                             Next
                             f._various2CheckBox.Checked = True
                             f.lvwJobs.Items.Add("Job")
                             If beschaeftigt Then f._worker10.RunWorkerAsync()
                             f.Button15.PerformClick()
                         End Sub)
    End Sub

    Private Shared Sub WebDavEinstellungen(benutzer As String, quelle As String)
        For Each tabelle As String In {"Netzwerk", "Laufwerk", "pfad", "Backupslot"}
            Sql(Datenbank.Datei, "DELETE FROM " & tabelle)
        Next
        Sql(Datenbank.Datei, "INSERT INTO Netzwerk (benutzer, passwort, ssl) VALUES (@p0, 'secret', 'dav')", benutzer)
        Sql(Datenbank.Datei, "INSERT INTO Laufwerk (server, laufwerk) VALUES ('dav', 'http://127.0.0.1/dav')")
        Sql(Datenbank.Datei, "INSERT INTO pfad (pfad) VALUES (@p0)", quelle)
    End Sub

    ' The routines whose database connection string is a hidden text or whose first statement is
    ' one: each is joined to its worker and stops there, before any cloud access. The two scheduled
    ' WebDAV backups stop at their hidden settings query, which they report, without an error.
    <Theory>
    <InlineData("_worker3")>
    <InlineData("_cloudmeWorker")>
    <InlineData("_worker6")>
    <InlineData("_tonlineWorker")>
    <InlineData("_backup2TonlineWorker")>
    <InlineData("_backup2StratoWorker")>
    <InlineData("_worker9")>
    <InlineData("_eundeWorker")>
    <InlineData("_various1Worker")>
    <InlineData("_various2Worker")>
    <InlineData("_ownWorker")>
    <InlineData("_backup2Various1Worker", False)>
    <InlineData("_backup2Various2Worker", False)>
    <InlineData("_backup2OwnWorker")>
    Public Sub JobStopsAtItsHiddenDatabaseText(worker As String, Optional mitFehler As Boolean = True)
        Dim wolke As String = NeueWolke()
        Try
            programm.Auf(Sub(f)
                             For Each schalter As CheckBox In {f.NextFileCheckBox, f._cloudmeCheckBox, f._tonlineCheckBox, f._eundeCheckBox, f._various1CheckBox, f._various2CheckBox, f._ownCheckBox}
                                 schalter.Checked = True
                             Next
                             For Each marke As Label In {f._cloudmeWorkerLabel, f._tonlineWorkerLabel, f._eundeWorkerLabel, f._various1WorkerLabel, f._various2WorkerLabel, f._ownWorkerLabel}
                                 marke.Text = String.Empty
                             Next
                         End Sub)

            Dim ende As Programm.Ende = programm.Lauf(Function(f) CType(GetType(Form1).GetProperty(worker, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), BackgroundWorker))

            If mitFehler Then Assert.IsType(Of ArgumentException)(ende.Fehler) Else Assert.Null(ende.Fehler)
            Assert.Empty(Directory.GetFileSystemEntries(wolke))
        Finally
            OrdnerWeg(wolke)
        End Try
    End Sub
End Class
