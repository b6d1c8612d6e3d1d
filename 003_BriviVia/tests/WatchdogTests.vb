Imports System.Data.SqlServerCe

' Starts BriviVia as its own start does (its Main, with Form1 as main window and a message loop)
' on a thread of its own; it runs until the test run ends.
Public Class RunningWatchdog
    ''' <summary>
    ''' The fixture's constructor starts BriviVia by calling its entry point through reflection,
    ''' passing one empty string array as the command-line arguments.
    ''' </summary>
    Public Sub New()
        Dim programm As New Threading.Thread(Sub() GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        ' As a background thread it does not keep the test process alive after the run ends.
        programm.IsBackground = True
        ' A Windows Forms message loop needs a single-threaded apartment, and it must be set
        ' before Start.
        programm.SetApartmentState(Threading.ApartmentState.STA)
        programm.Start()
        ' A fixed pause for start-up; nothing checks that the watchdog is ready.
        Threading.Thread.Sleep(3000)
        ' At its first start the watchdog leaves the trigger files it made open until they are finalized.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class

' BriviVia's jobs: each trigger file in <CommonApplicationData>/OnlinebackupD is written as PeldeNor
' writes it, and the running watchdog does the rest.
Public Class WatchdogTests
    Implements IClassFixture(Of RunningWatchdog), IDisposable

    ''' <summary>
    ''' Shared by every test and never cleared: trigger files and log.txt live here, so tests read
    ''' only the log text written after their own trigger.
    ''' </summary>
    Private ReadOnly datenordner As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "OnlinebackupD")
    ''' <summary>
    ''' Unique per test-class instance, so each test has its own working folder, and Dispose removes
    ''' it.
    ''' </summary>
    Private ReadOnly arbeit As String = Path.Combine(Path.GetTempPath(), "brivivia-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(arbeit)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(arbeit, True)
    End Sub

    ''' <summary>
    ''' Polls every 50 ms until the deadline, then checks once more, so a condition met just at the
    ''' deadline still counts; returns False on timeout.
    ''' </summary>
    Private Function Warte(bedingung As Func(Of Boolean), sekunden As Integer) As Boolean
        Dim ende As Date = Now.AddSeconds(sekunden)
        While Now < ende
            If bedingung() Then Return True
            Threading.Thread.Sleep(50)
        End While
        Return bedingung()
    End Function

    Private Function Log() As String
        Return File.ReadAllText(Path.Combine(datenordner, "log.txt"))
    End Function

    ''' <summary>
    ''' Writing the file is the trigger, and each call overwrites the file of that name.
    ''' </summary>
    Private Sub Ausloesen(name As String, inhalt As String)
        File.WriteAllText(Path.Combine(datenordner, name), inhalt)
    End Sub

    ''' <summary>
    ''' Builds a database from schema.sql beside the tests with one verz2db row per folder, then
    ''' writes its path into Database.txt; the tests read the job's results back from this file.
    ''' </summary>
    Private Function Datenbank(ParamArray pfade As String()) As String
        Dim datei As String = Path.Combine(arbeit, "dbfile.sdf")
        File.WriteAllBytes(datei, New Byte() {})
        Using verbindung As New SqlCeConnection("Data Source=" & datei)
            verbindung.Open()
            Call New SqlCeCommand(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "schema.sql")), verbindung).ExecuteNonQuery()
            For Each pfad As String In pfade
                Dim eintrag As New SqlCeCommand("INSERT INTO verz2db (path) VALUES (@path)", verbindung)
                eintrag.Parameters.AddWithValue("@path", pfad)
                eintrag.ExecuteNonQuery()
            Next
        End Using
        File.WriteAllText(Path.Combine(datenordner, "Database.txt"), datei)
        Return datei
    End Function

    ''' <summary>
    ''' Every file holds "Inhalt von " plus its name, so its content and length are known in
    ''' advance.
    ''' </summary>
    Private Function Ordner(name As String, ParamArray dateien As String()) As String
        Dim pfad As String = Path.Combine(arbeit, name)
        Directory.CreateDirectory(pfad)
        For Each datei As String In dateien
            File.WriteAllText(Path.Combine(pfad, datei), "Inhalt von " & datei)
        Next
        Return pfad
    End Function

    <Fact>
    Public Sub LocalTriggerCopiesEachFileAndLogsIt()
        Dim quelle As String = Ordner("quelle", "a.txt", "b.txt")
        For Each name As String In {"a.txt", "b.txt"}
            Dim ziel As String = Path.Combine(arbeit, "kopie-" & name)
            ' The trigger text is the source path, a double quote, then the target path; each file
            ' is awaited before the trigger file is overwritten for the next.
            Ausloesen("fswLOKAL.txt", Path.Combine(quelle, name) & Chr(34) & ziel)
            Assert.True(Warte(Function() File.Exists(ziel), 10))
            Assert.Equal("Inhalt von " & name, File.ReadAllText(ziel))
            Assert.Contains(Path.Combine(quelle, name) & """ nach " & ziel, Log())
        Next
    End Sub

    <Fact>
    Public Sub LocalTriggerWithMissingSourceCopiesNothing()
        Dim ziel As String = Path.Combine(arbeit, "nichts.txt")
        ' The log length before triggering marks where this test's entries begin.
        Dim bisher As Integer = Log().Length
        Ausloesen("fswLOKAL.txt", Path.Combine(arbeit, "fehlt.txt") & Chr(34) & ziel)
        Assert.True(Warte(Function() Log().Substring(bisher).Contains("erfolgreich gelesen"), 10))
        ' Used as a one-second pause, since the condition never holds, giving a late copy time to
        ' appear.
        Warte(Function() False, 1)
        Assert.False(File.Exists(ziel))
        Assert.DoesNotContain("Kopiere Datei", Log().Substring(bisher))
    End Sub

    <Fact>
    Public Sub Verz2dbTriggerIndexesTheListedFolder()
        ' The comma in "zwei,drei.txt" is expected back as "zwei_drei.txt".
        Dim quelle As String = Ordner("index", "eins.txt", "zwei,drei.txt")
        Dim datei As String = Datenbank(quelle)
        Dim bisher As Integer = Log().Length
        Ausloesen("fswverz2db.txt", "1")
        Assert.True(Warte(Function() Log().Substring(bisher).Contains("3"" Datensätze erfolgreich"), 20))
        Dim gesehen As New List(Of String)
        Using verbindung As New SqlCeConnection("Data Source=" & datei)
            verbindung.Open()
            Dim leser As SqlCeDataReader = New SqlCeCommand("SELECT path FROM Datenbankexport", verbindung).ExecuteReader()
            While leser.Read()
                gesehen.Add(CStr(leser("path")))
            End While
        End Using
        ' The query has no ORDER BY, so the rows are sorted before being compared.
        gesehen.Sort()
        Assert.Equal({Path.Combine(quelle, "eins.txt"), Path.Combine(quelle, "zwei_drei.txt")}, gesehen.ToArray())
    End Sub

    <Fact>
    Public Sub FolderSizeTriggerWritesTheSizeOfTheListedFolders()
        Dim ergebnis As String = Path.Combine(datenordner, "Verzeichnisgroesse.txt")
        ' Removes an earlier result, so the wait below sees only the file this run writes.
        File.Delete(ergebnis)
        Datenbank(Ordner("eins", "a.txt"), Ordner("zwei", "bb.txt"))
        Ausloesen("fswordnergroesse.txt", "1")
        Assert.True(Warte(Function() File.Exists(ergebnis), 60))
        ' "Inhalt von a.txt" is 16 characters and "Inhalt von bb.txt" 17, and WriteAllText writes
        ' them as one byte each, so the expected size is 33.
        Assert.Equal(("Inhalt von a.txt".Length + "Inhalt von bb.txt".Length).ToString(), File.ReadAllText(ergebnis).Trim())
    End Sub
End Class
