' The FTP upload (Form1.FtpImmediate RunBackup2) on its worker bwFTPBackup, which StartBackup2 starts when the FTP
' backup is chosen: the source folders and the server come from Einstellungen_db.sdf, every file goes
' into the remote folder named after its local folder (without the drive, the first three characters)
' in the target path, as it is, zipped or encrypted.
<Collection("Programm")>
Public Class FtpUploadTests
    Implements IDisposable

    Private ReadOnly programm As Programm
    Private ReadOnly server As New FtpServer()
    Private ReadOnly quelle As String = Path.Combine(Path.GetTempPath(), "ftpquelle_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly einstellungen As String = Neben("Einstellungen_db.sdf")

    Public Sub New(programm As Programm)
        Me.programm = programm
        Directory.CreateDirectory(Path.Combine(quelle, "eins", "unter"))
        Directory.CreateDirectory(Path.Combine(quelle, "zwei"))
        File.WriteAllText(Path.Combine(quelle, "eins", "a.txt"), "erste Datei")
        File.WriteAllText(Path.Combine(quelle, "eins", "unter", "b.txt"), "zweite Datei")
        File.WriteAllText(Path.Combine(quelle, "zwei", "c.txt"), "dritte Datei")
        Schema(einstellungen, "Einstellungen_db.sql")
        Ziel(FtpServer.Kennwort)
        ' The job runs when the FTP upload is selected; its file list starts empty as after a start.
        programm.Auf(Sub(f)
                         f.CheckBox7.Checked = True
                         f.ComboBox5.Text = "Selection"
                         f.ComboBox1.Text = String.Empty
                         f.ListView1.Items.Clear()
                         f.RichTextBox1.Clear()
                     End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        programm.Auf(Sub(f)
                         f.ListView1.Items.Clear()
                         f.CheckBox7.Checked = False
                     End Sub)
        server.Dispose()
        Directory.Delete(quelle, True)
        For Each teil As String In {"", "-wal", "-shm"}
            File.Delete(einstellungen & teil)
        Next
    End Sub

    <Fact>
    Public Sub UploadsEveryFileOfTheSourceFoldersIntoItsRemoteFolder()
        Quellen("eins", "zwei")
        Dim ende As Programm.Ende = programm.Lauf(Function(f) f.bwFTPBackup)
        Assert.Empty(ende.Meldungen)
        Assert.Null(ende.Fehler)
        For Each name As String In {"eins/a.txt", "eins/unter/b.txt", "zwei/c.txt"}
            Assert.Equal(File.ReadAllText(Path.Combine(quelle, name)), File.ReadAllText(Entfernt(name)))
        Next
        Assert.Contains(Path.Combine(quelle, "eins", "unter", "b.txt") & " wurde versendet", Log())
    End Sub

    ' "Waiting ..." in ComboBox1: a file whose remote copy has the same size is left alone.
    <Fact>
    Public Sub IncrementalRunSendsOnlyFilesWhoseRemoteSizeDiffers()
        Quellen("eins")
        programm.Auf(Sub(f) f.ComboBox1.Text = "Waiting ...")
        programm.Lauf(Function(f) f.bwFTPBackup)
        Assert.Contains(" noch nicht vorhanden", Log())
        File.WriteAllText(Path.Combine(quelle, "eins", "a.txt"), "erste Datei, geändert")
        programm.Auf(Sub(f)
                         f.ListView1.Items.Clear()
                         f.RichTextBox1.Clear()
                     End Sub)
        Dim ende As Programm.Ende = programm.Lauf(Function(f) f.bwFTPBackup)
        Assert.Empty(ende.Meldungen)
        Assert.Null(ende.Fehler)
        Assert.Equal("erste Datei, geändert", File.ReadAllText(Entfernt("eins/a.txt")))
        Assert.Contains(Path.Combine(quelle, "eins", "a.txt") & " wurde versendet", Log())
        Assert.Contains(Path.Combine(quelle, "eins", "unter", "b.txt") & " war identisch", Log())
    End Sub

    ' aktion_mit_ftp_datei with zip_ja: Rijndael with the stored password; zip_mit_pw alone: the zip, with that password.
    <Fact>
    Public Sub UploadsAnEncryptedOrAZippedCopyAsTheOptionsSay()
        Quellen("zwei")
        Sql(einstellungen, "INSERT INTO datensicherung (aktion_mit_ftp_datei, zip_ja, kennwort) VALUES (1, 1, @p0)", "schluessel")
        Assert.Empty(programm.Lauf(Function(f) f.bwFTPBackup).Meldungen)
        Dim entschluesselt As String = Path.Combine(quelle, "entschluesselt.txt")
        GetType(FileEncryptor).GetMethod("Transform", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {Entfernt("zwei/c.txt"), entschluesselt, "schluessel", FileEncryptor.EncryptionMode.Rijndael, 4096, False})
        Assert.NotEqual("dritte Datei", File.ReadAllText(Entfernt("zwei/c.txt")))
        Assert.Equal("dritte Datei", File.ReadAllText(entschluesselt))

        Sql(einstellungen, "UPDATE datensicherung SET aktion_mit_ftp_datei = 0, zip_ja = 0, zip_mit_pw = 1")
        programm.Auf(Sub(f) f.ListView1.Items.Clear())
        Assert.Empty(programm.Lauf(Function(f) f.bwFTPBackup).Meldungen)
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Entfernt("zwei/c.txt.zip.Backup.zip"))
            Dim inhalt As New MemoryStream()
            Assert.Throws(Of Ionic.Zip.BadPasswordException)(Sub() zip.Entries.Single().Extract(New MemoryStream()))
            zip.Entries.Single().ExtractWithPassword(inhalt, "schluessel")
            Assert.Equal("dritte Datei", Text.Encoding.UTF8.GetString(inhalt.ToArray()))
        End Using
    End Sub

    ' A missing source folder is logged and a row without a folder is skipped; the folders after
    ' them are read and sent, each file once.
    <Fact>
    Public Sub MissingSourceFolderIsLoggedAndTheOthersAreSent()
        Quellen("fehlt", "eins")
        Sql(einstellungen, "INSERT INTO quellpfad_zippfad (quellpfad) VALUES (NULL)")
        Quellen("zwei")
        Dim ende As Programm.Ende = programm.Lauf(Function(f) f.bwFTPBackup)
        Assert.Empty(ende.Meldungen)
        Assert.Null(ende.Fehler)
        Assert.Contains(Path.Combine(quelle, "fehlt"), Log())
        Assert.Equal(3, programm.Auf(Function(f) f.ListView1.Items.Count))
        Assert.Equal("dritte Datei", File.ReadAllText(Entfernt("zwei/c.txt")))
    End Sub

    ' The login sits outside every Try: a wrong password ends the job with the server's refusal.
    <Fact>
    Public Sub WrongPasswordEndsTheJobAtTheLoginAndSendsNothing()
        Quellen("eins")
        Sql(einstellungen, "DELETE FROM zielpfade")
        Ziel("falsch")
        Dim fehler As Exception = programm.Lauf(Function(f) f.bwFTPBackup).Fehler
        Assert.IsType(Of Net.WebException)(fehler)
        Assert.True(Programm.Warte(Function() server.Protokoll.Contains("USER 'backup' failed login."), 10))
        Assert.Empty(Directory.GetFileSystemEntries(server.Wurzel))
    End Sub

    Private Sub Ziel(kennwort As String)
        Sql(einstellungen, "INSERT INTO zielpfade (server, benutzer, kennwort, port, zielpfad) VALUES (@p0, @p1, @p2, @p3, @p4)", "127.0.0.1", FtpServer.Benutzer, kennwort, server.Port, "/backup")
    End Sub

    Private Sub Quellen(ParamArray ordner() As String)
        For Each name As String In ordner
            Sql(einstellungen, "INSERT INTO quellpfad_zippfad (quellpfad) VALUES (@p0)", Path.Combine(quelle, name))
        Next
    End Sub

    ' The server's copy of a source file: its local path without the first three characters, in the
    ' target path "/backup".
    Private Function Entfernt(name As String) As String
        Return server.Datei("backup/" & Path.Combine(quelle, name).Substring(3))
    End Function

    Private Function Log() As String
        Return programm.Auf(Function(f) f.RichTextBox1.Text)
    End Function
End Class
