' The backup settings editor (Form8) as the main window opens it: its folder list, its save into
' settings_bckp.sdf and the DES-encrypted PELDENOR.DAT in the folder of the main window's path box.
<Collection("Programm")>
Public Class SettingsEditorTests
    Implements IDisposable

    ''' <summary>
    ''' The shared running program from the collection fixture; every touch of its windows goes
    ''' through Auf, so the code runs on the window's thread.
    ''' </summary>
    Private ReadOnly programm As Programm
    ''' <summary>
    ''' The test reads the editor's saved rows from this file with SQL.
    ''' </summary>
    Private ReadOnly datenbank As String = AppDomain.CurrentDomain.BaseDirectory & "settings_bckp.sdf"
    ''' <summary>
    ''' Keeps the path box text from before the test, so that Dispose can put it back.
    ''' </summary>
    Private ReadOnly pfad As String

    Public Sub New(programm As Programm)
        Me.programm = programm
        ' xUnit builds a new instance for each test, so every test gets settings_bckp.sdf freshly
        ' made from settings_bckp.sql. Aufraeumen runs first, and the schema is built after it.
        Aufraeumen()
        Schema(datenbank, "settings_bckp.sql")
        ' Read through Auf because the text box belongs to the window's thread.
        pfad = programm.Auf(Function(f) f._pathTextBox.Text)
    End Sub

    ' The main window's path box is given back as it was.
    Public Sub Dispose() Implements IDisposable.Dispose
        programm.Auf(Sub(f) f._pathTextBox.Text = pfad)
    End Sub

    ''' <summary>
    ''' The path box is set before the menu click because the editor writes PELDENOR.DAT into that
    ''' box's folder. Offen then gives the Form8 that the click opened.
    ''' </summary>
    Private Function Editor(pfad As String) As PeldeNor.Form8
        Ausloesen(programm, Sub(f)
                                f._pathTextBox.Text = pfad
                                f._settings2MenuItem.PerformClick()
                            End Sub)
        Return Offen(Of PeldeNor.Form8)(10)
    End Function

    ' The save button is enabled by the editor's own check box, which its Load shows.
    <Fact>
    Public Sub SaveStoresTheSettingsAndWritesTheFolderListEncrypted()
        ' Two new folders: ziel receives PELDENOR.DAT, and ordner is the folder added to the list.
        ' Both are deleted in Finally, even when an assert fails.
        Dim ziel As String = NeuerOrdner(), ordner As String = NeuerOrdner()
        Try
            ' The trailing separator matters: the missing-folder test shows the file path built as
            ' box text & "PELDENOR.DAT".
            Dim form8 = Editor(ziel & Path.DirectorySeparatorChar)
            Assert.Equal("Datensicherung einstellungen bearbeiten", programm.Auf(Function(f) form8.Text))
            Ausloesen(programm, Sub(f) Klick(form8.LogoPictureBox))
            Assert.Equal("Pfad zum Datenbank speicherort auswählen.", WaehleOrdner(ordner, 10))
            ' The folder reaches the list only after the dialog closes, so the test waits for the
            ' first entry.
            Assert.True(WarteAuf(programm, Function(f) form8.PathListBox.Items.Count = 1))
            Assert.True(programm.Auf(Function(f) form8.EnableBackupCheckBox.Visible))
            Ausloesen(programm, Sub(f)
                                    Klick(form8.EnableBackupCheckBox)
                                    form8.TripleDesCheckBox.Checked = True
                                    form8.ZipCheckBox.Checked = True
                                    form8.PasswordTextBox.Text = "geheim"
                                    form8.BackupButton.PerformClick()
                                End Sub)
            Assert.True(Programm.Warte(Function() form8.IsDisposed, 10))
            ' Columns come back joined with "|". The expected prefix ends after archiven because
            ' the timestamp is not known beforehand.
            Dim zeile As String = Zeilen(datenbank, "SELECT inkrement, usezip, verzeichnisse, autobzp, verschluesselt, level, archiven, timestamp FROM settings_bckp").Single()
            Assert.StartsWith("False|False|True|False|geheim|True|False|", zeile)
            Dim des As New Security.Cryptography.DESCryptoServiceProvider()
            ' DES decryption with the same ASCII key and IV bytes that the editor uses. Each
            ' string has eight characters, which is DES's key and IV size.
            Using leser As New StreamReader(New Security.Cryptography.CryptoStream(File.OpenRead(Path.Combine(ziel, "PELDENOR.DAT")), des.CreateDecryptor(System.Text.Encoding.ASCII.GetBytes("CHANGEME"), System.Text.Encoding.ASCII.GetBytes("mgmmvne=")), Security.Cryptography.CryptoStreamMode.Read))
                ' The file holds two lines: the row's timestamp (the last field after splitting)
                ' and then the chosen folder. RemoveEmptyEntries drops the empty piece after the
                ' final newline.
                Assert.Equal({zeile.Split("|"c).Last(), ordner}, leser.ReadToEnd().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
            End Using
        Finally
            Directory.Delete(ziel, True)
            Directory.Delete(ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub SaveIntoAMissingFolderReportsTheFileAndStaysOpen()
        ' A fresh GUID names a temp folder that is never created, so the file write has to fail.
        Dim ziel As String = Path.Combine(Path.GetTempPath(), "peldenor-fehlt-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Dim form8 = Editor(ziel)
        Ausloesen(programm, Sub(f)
                                Klick(form8.EnableBackupCheckBox)
                                form8.BackupButton.PerformClick()
                            End Sub)
        Assert.Equal("Fehler beim speichern der Datei von " & ziel & "PELDENOR.DAT", Meldung(10))
        Assert.False(form8.IsDisposed)
        ' One row is still stored even though the file could not be written.
        Assert.Single(Zeilen(datenbank, "SELECT id FROM settings_bckp"))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub DeleteMenuRemovesTheSelectedFolder()
        Dim form8 = Editor("")
        ' Everything runs in one Auf call. Selecting index 0 ("a") and deleting it leaves only
        ' "b".
        Assert.Equal("b", programm.Auf(Function(f)
                                           form8.PathListBox.Items.AddRange({"a", "b"})
                                           form8.PathListBox.SelectedIndex = 0
                                           form8.DeleteMenuItem.PerformClick()
                                           Return String.Join(",", form8.PathListBox.Items.Cast(Of Object))
                                       End Function))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub LoadTurnsToEnglishOnceAStoredRowHasAnId()
        ' The row goes in before the editor opens, because the editor's Load is what reads it.
        Sql(datenbank, "INSERT INTO settings_bckp (id, inkrement) VALUES (1, 'True')")
        Dim form8 = Editor("")
        Assert.Equal("Bind Settings|Save settings and close.", programm.Auf(Function(f) form8.Text & "|" & form8.BackupButton.Text))
        Aufraeumen()
    End Sub
End Class
