' The folder list of the main window's watcher part (Form1.FolderWatcher): its context menu adds a folder to
' OrdnerBackupTab, the list and the FileWatcher; the watcher's events (FileWatcherManager) mark the
' file's row in OrdnerTab. The watcher filters with a hidden text, so no change on disk reaches it
' here; the tests raise its FileSystemWatcher's events as the system raises them.
<Collection("Programm")>
Public Class FileWatcherTests
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
        Aufraeumen()
        Sql(Datenbank.Datei, "DELETE FROM OrdnerTab; DELETE FROM OrdnerBackupTab")
        ' The three categories the handlers mark, as their target check boxes set them.
        programm.Auf(Sub(f)
                         f.BackupDocuments = True
                         f.BackupLogs = True
                         f.BackupFiles = True
                     End Sub)
    End Sub

    ' Adds the folder through the list's context menu and gives the watcher made for it.
    Private Function Beobachte(ordner As String) As FileSystemWatcher
        Ausloesen(programm, Sub(f) f._addMenuItem.PerformClick())
        Assert.Equal("Logfile directory selection", WaehleOrdner(ordner, 10))
        Assert.True(WarteAuf(programm, Function(f) f._sourceListBox.Items.Contains(ordner)))
        Return programm.Auf(Function(f)
                                Dim liste = CType(GetType(PeldeNor.FileWatcherManager).GetField("watchers", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f.FileWatcher), List(Of FileSystemWatcher))
                                Return liste.Last()
                            End Function)
    End Function

    ' Raises an event of the watcher on a thread of its own, as the system does.
    Private Shared Function Melde(beobachter As FileSystemWatcher, methode As String, argumente As FileSystemEventArgs) As Exception
        Return AufEigenemFaden(GetType(FileSystemWatcher).GetMethod(methode, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance), beobachter, New Object() {argumente}, 30)
    End Function

    Private Shared Function Zeile(datei As String) As String
        Return Zeilen(Datenbank.Datei, "SELECT AktionDirectory, AktionLog, AktionFilter, AktionAll, Zaehler FROM OrdnerTab WHERE Ordner = '" & datei & "'").Single()
    End Function

    <Fact>
    Public Sub AddMenuItemStoresListsAndWatchesTheFolder()
        Dim ordner As String = NeuerOrdner()
        Try
            Dim beobachter = Beobachte(ordner)
            Assert.Equal({ordner}, Zeilen(Datenbank.Datei, "SELECT Ordner FROM OrdnerBackupTab"))
            Assert.Equal(ordner, programm.Auf(Function(f) f._sourceListBox.Items.Cast(Of Object).Last().ToString()))
            Assert.Equal(ordner & "|True", beobachter.Path & "|" & beobachter.EnableRaisingEvents)
        Finally
            Directory.Delete(ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub ChangeAndDeleteEventsMarkTheFilesRows()
        Dim ordner As String = NeuerOrdner()
        Try
            Dim beobachter = Beobachte(ordner)
            Dim geaendert As String = Path.Combine(ordner, "a.txt"), geloescht As String = Path.Combine(ordner, "b.txt")
            Sql(Datenbank.Datei, "INSERT INTO OrdnerTab (Ordner) VALUES ('" & geaendert & "'); INSERT INTO OrdnerTab (Ordner) VALUES ('" & geloescht & "')")
            Assert.Null(Melde(beobachter, "OnChanged", New FileSystemEventArgs(WatcherChangeTypes.Changed, ordner, "a.txt")))
            Assert.Null(Melde(beobachter, "OnDeleted", New FileSystemEventArgs(WatcherChangeTypes.Deleted, ordner, "b.txt")))
            Assert.Equal("ChangedTemp|ChangedTemp|ChangedTemp|ChangedTemp|3", Zeile(geaendert))
            Assert.Equal("Deleted|Deleted|Deleted||", Zeile(geloescht))
        Finally
            Directory.Delete(ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub RenameEventMarksTheNewPathThenStopsAtTheHiddenPathTexts()
        Dim ordner As String = NeuerOrdner()
        Try
            Dim beobachter = Beobachte(ordner)
            Dim neu As String = Path.Combine(ordner, "neu.txt")
            Sql(Datenbank.Datei, "INSERT INTO OrdnerTab (Ordner) VALUES ('" & neu & "')")
            Dim fehler As Exception = Melde(beobachter, "OnRenamed", New RenamedEventArgs(WatcherChangeTypes.Renamed, ordner, "neu.txt", "alt.txt"))
            Assert.Equal("Renamed|Renamed|Renamed|Renamed|3", Zeile(neu))
            ' Its own bookkeeping then replaces a hidden text in the paths, which an empty text cannot be.
            Assert.IsType(Of ArgumentException)(fehler)
        Finally
            Directory.Delete(ordner, True)
        End Try
    End Sub

    ' The delete item acts only when ServerCE holds a text, which nothing in the program sets.
    <Fact>
    Public Sub DeleteMenuItemRemovesTheSelectedFolderOnceServerCEIsSet()
        Dim ordner As String = NeuerOrdner()
        Try
            Beobachte(ordner)
            Ausloesen(programm, Sub(f)
                                    f.ServerCE.Text = ""
                                    f._sourceListBox.SelectedItem = ordner
                                    f._deleteMenuItem.PerformClick()
                                End Sub)
            Assert.Equal("Select a folder to be deleted", Meldung(10))
            Assert.Equal({ordner}, Zeilen(Datenbank.Datei, "SELECT Ordner FROM OrdnerBackupTab"))
            programm.Auf(Sub(f)
                             f.ServerCE.Text = "x"
                             f._sourceListBox.SelectedItem = ordner
                             f._deleteMenuItem.PerformClick()
                             f.ServerCE.Text = ""
                         End Sub)
            Assert.Empty(Zeilen(Datenbank.Datei, "SELECT Ordner FROM OrdnerBackupTab"))
            Assert.Equal(0, programm.Auf(Function(f) f._sourceListBox.Items.Count))
        Finally
            Directory.Delete(ordner, True)
        End Try
    End Sub
End Class
