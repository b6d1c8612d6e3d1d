Imports System.Data.SqlServerCe

' The main menu (and the tray's settings item and the settings button): the windows it opens,
' extras, log, repair, the language switch and the activate / deactivate items.
<Collection("Programm")>
Public Class MenueTests
    ''' <summary>
    ''' The instance xUnit passes to every test of the Programm collection; every test reaches the
    ''' running main window through it, so each test has to leave the window as it found it, hence
    ''' Aufraeumen and the Finally blocks.
    ''' </summary>
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    ''' <summary>
    ''' Each row names a control field of the main window and the exact window type it must open.
    ''' The settings item and the tray's settings item share Form2, and the second settings item and
    ''' einstellungen_button2 share Form8.
    ''' </summary>
    <Theory>
    <InlineData("_settingsMenuItem", GetType(Form2))>
    <InlineData("_traySettingsMenuItem", GetType(Form2))>
    <InlineData("_wizardMenuItem", GetType(Form7))>
    <InlineData("_decryptMenuItem", GetType(Form6))>
    <InlineData("_settings2MenuItem", GetType(Form8))>
    <InlineData("einstellungen_button2", GetType(Form8))>
    <InlineData("_infoMenuItem", GetType(Form11))>
    <InlineData("_donateMenuItem", GetType(werbung))>
    Public Sub ItemOpensItsWindow(name As String, fenster As Type)
        KlickeAuf(programm, name)
        ' Is compares types exactly, so a subclass of the expected window would not count; Warte
        ' keeps asking Dialoge until a visible match appears or its limit of 15 runs out.
        Assert.True(Programm.Warte(Function() Programm.Dialoge().Any(Function(d) d.GetType() Is fenster AndAlso d.Visible), 15))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub ExtrasItemLogsTheStartOfTheUpdate()
        ' Clearing the log first makes the assertion below an exact match on the one line the
        ' click appends, trailing CrLf included.
        programm.Auf(Sub(f)
                         f.RichTextBox1.Clear()
                         f._extraMenuItem.PerformClick()
                     End Sub)
        Assert.Equal("Aktualisierung gestartet." & vbCrLf, programm.Auf(Function(f) f.RichTextBox1.Text))
    End Sub

    ' The folder is named the Windows way (CommonApplicationData\man), which no program here opens.
    <Fact>
    Public Sub LogItemReportsAFolderItCannotOpen()
        KlickeAuf(programm, "_logMenuItem")
        ' Meldung(10) returns the text of the message box the click raises; the path in it is
        ' CommonApplicationData with \man appended, for example C:\ProgramData\man.
        Assert.Equal("Folder konnte nicht geöffnet werden: " & Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\man", Meldung(10))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub RepairItemFindsTheDatabaseSound()
        KlickeAuf(programm, "_repairMenuItem")
        Assert.Equal("Datenbank wurde bereits repariert.", Meldung(10))
        Aufraeumen()
    End Sub

    ' A copy of Correction.sdf whose free-page list is damaged: Verify fails, the user is told,
    ' and Repair rebuilds the file.
    <Fact>
    Public Sub RepairItemRepairsADamagedDatabase()
        ' The damage goes to a copy with a unique name (32 hex digits from the Guid's N format),
        ' so the shared database stays intact and repeated runs never collide.
        Dim kopie As String = Path.Combine(Path.GetTempPath(), "PeldeNor-" & Guid.NewGuid().ToString("N") & ".sdf")
        File.Copy(Datenbank.Datei, kopie)
        Try
            Using verbindung As New SqlCeConnection("Data Source=" & kopie)
                verbindung.Open()
                ' Filling a table with a 20000-byte blob and dropping it leaves free pages behind,
                ' and the truncating checkpoint moves the log into the main file, so the bytes
                ' read next hold a non-empty free list; were it empty, stamm would be 0 and the
                ' index below negative.
                Call New SqlCeCommand("CREATE TABLE Ballast (x); INSERT INTO Ballast VALUES (randomblob(20000)); DROP TABLE Ballast; PRAGMA wal_checkpoint(TRUNCATE)", verbindung).ExecuteNonQuery()
            End Using
            Dim inhalt As Byte() = File.ReadAllBytes(kopie)
            ' Both values are read big-endian from the file header: bytes 16 and 17 give the page
            ' size (0x10, 0x00 gives 16*256 = 4096), bytes 32 to 35 the number of the first
            ' free-list page. Pages count from 1, so for page 3 the byte at (3-1)*4096+6 = 8198 is
            ' overwritten.
            Dim seite As Integer = inhalt(16) * 256 + inhalt(17)
            Dim stamm As Integer = inhalt(32) << 24 Or inhalt(33) << 16 Or inhalt(34) << 8 Or inhalt(35)
            inhalt((stamm - 1) * seite + 6) = &HFF
            File.WriteAllBytes(kopie, inhalt)
            Assert.False(New SqlCeEngine("Data Source=" & kopie).Verify())

            Klicke(programm, Sub(f)
                                 ' Setting datenbankpfad in the same UI call as the click makes
                                 ' the repair act on the damaged copy alone.
                                 f.datenbankpfad = kopie
                                 f._repairMenuItem.PerformClick()
                             End Sub)
            Assert.Equal("Die Datenbank ist defekt und wird repariert. Sofern Repair erfolgreich war, starten Sie das Programm bitte neu.", Meldung(10))
            Aufraeumen()
            ' Verify is polled after the message is dismissed, not checked once, which gives the
            ' rebuild time to finish.
            Assert.True(Programm.Warte(Function() New SqlCeEngine("Data Source=" & kopie).Verify(), 10))
        Finally
            programm.Auf(Sub(f) f.datenbankpfad = Datenbank.Datei)
            ' Writing in WAL mode can leave -wal and -shm files beside the copy; File.Delete does
            ' nothing for a file that is absent, so passing all three names throws for none that
            ' is missing.
            For Each datei As String In {kopie, kopie & "-wal", kopie & "-shm"}
                File.Delete(datei)
            Next
        End Try
    End Sub

    ' English sets every caption from the hidden texts (all empty here) on the window and on its
    ' dialogs, and unchecks German; unchecking English switches to German. A field the user typed
    ' into keeps its text.
    <Fact>
    Public Sub LanguageItemsSetTheCaptionsOfTheWindowAndItsDialogs()
        ' Non-empty captions set beforehand let gesetzt tell that the language switch overwrote
        ' them, while TextBox2's 4 stands for user input that must survive.
        Dim vorher As Func(Of Form1, Boolean) =
            Function(f)
                f._monLabel.Text = "Mo"
                f._mitLabel.Text = "Mi"
                f._various1CheckBox.Text = "Verschiedene 1"
                PeldeNor.My.MyProject.Forms.Form10.Text = "Verschlüsselung"
                f.TextBox2.Text = "4"
                Return True
            End Function
        Dim gesetzt As Func(Of Form1, Boolean) =
            Function(f) f._monLabel.Text = "" AndAlso f._mitLabel.Text = "" AndAlso f._various1CheckBox.Text = "" AndAlso
                        PeldeNor.My.MyProject.Forms.Form10.Text = "" AndAlso f.TextBox2.Text = "4"
        Assert.True(programm.Auf(Function(f)
                                     vorher(f)
                                     f.GermanToolStripMenuItem.Checked = True
                                     f.EnglischToolStripMenuItem.PerformClick()
                                     Return gesetzt(f) AndAlso Not f.GermanToolStripMenuItem.Checked
                                 End Function))
        ' This click relies on the first block having left English checked, so that clicking it
        ' unchecks English and turns German back on.
        Assert.True(programm.Auf(Function(f)
                                     vorher(f)
                                     f.EnglischToolStripMenuItem.PerformClick()
                                     Return gesetzt(f) AndAlso f.GermanToolStripMenuItem.Checked
                                 End Function))
    End Sub

    ' Activate writes 1, deactivate (activate unchecked) writes 0 into every row of Pfade.
    <Fact>
    Public Sub ActivateItemWritesItsStateIntoPfade()
        Dim stand As Func(Of Long) =
            Function()
                Using verbindung As New SqlCeConnection("Data Source=" & Datenbank.Datei)
                    verbindung.Open()
                    ' SUM over the two inserted rows is 1 before any click, 2 after activating and
                    ' 0 after deactivating; on an empty table it would be DBNull and CLng would
                    ' throw.
                    Return CLng(New SqlCeCommand("SELECT SUM(aktivieren) FROM Pfade", verbindung).ExecuteScalar())
                End Using
            End Function
        Using verbindung As New SqlCeConnection("Data Source=" & Datenbank.Datei)
            verbindung.Open()
            Call New SqlCeCommand("INSERT INTO Pfade (aktivieren) VALUES (1); INSERT INTO Pfade (aktivieren) VALUES (0)", verbindung).ExecuteNonQuery()
        End Using
        Try
            Assert.False(programm.Auf(Function(f)
                                          f.tsmi_dateien_aktivieren.PerformClick()
                                          ' The deactivate item's Checked state returned here is
                                          ' False after the first click and True after the second,
                                          ' matching the sums 2 and 0.
                                          Return f.tsmi_dateien_deaktivieren.Checked
                                      End Function))
            Assert.Equal(2L, stand())
            Assert.True(programm.Auf(Function(f)
                                         f.tsmi_dateien_aktivieren.PerformClick()
                                         Return f.tsmi_dateien_deaktivieren.Checked
                                     End Function))
            Assert.Equal(0L, stand())
        Finally
            Using verbindung As New SqlCeConnection("Data Source=" & Datenbank.Datei)
                verbindung.Open()
                Call New SqlCeCommand("DELETE FROM Pfade", verbindung).ExecuteNonQuery()
            End Using
        End Try
    End Sub
End Class
