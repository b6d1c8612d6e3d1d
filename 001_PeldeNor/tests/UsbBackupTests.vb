' PeldeNor's USB backup on the running window: a drive comes up (the drive watcher's DriveReady,
' Form1.ComparisonAndDriveWatch OnDriveInserted), its encrypted login.osb~ gives the profile and the folders to save
' (Form1.Backup2Dropbox LoadEncryptedConfig), which _backup3Worker then copies onto the drive (Form1.UsbBackup
' BackupSelectedFolders with CopyFolder3). A temp folder stands for the USB drive's root (Mono lists
' only "/" among this machine's drives).
<Collection("Programm")>
Public Class UsbBackupTests
    Implements IDisposable

    Private ReadOnly programm As Programm
    Private ReadOnly ordner As String = Path.Combine(Path.GetTempPath(), "peldenor-usb-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly laufwerk As String = ordner & "/stick/"
    Private ReadOnly konfiguration As String = laufwerk & "login.osb~"

    Public Sub New(programm As Programm)
        Me.programm = programm

        Directory.CreateDirectory(laufwerk)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(ordner, True)
    End Sub

    ' The drive watcher reports the drive as it does when a drive becomes ready (a drive named by its
    ' root, made as Mono makes those of GetDrives). The message boxes the job shows are closed as a
    ' user would; gives their number.
    Private Function Eingesteckt() As Integer
        Dim f As Form1 = programm.Fenster
        Dim bereit As [Delegate] = CType(GetType(DriveWatcher).GetField("DriveReadyEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f.SetDriveWatcher), [Delegate])
        Dim laufwerkInfo As Object = Activator.CreateInstance(GetType(DriveInfo), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Object() {laufwerk, "vfat"}, Nothing)
        Return programm.Verborgen(Function() Lokal.Fertig(programm, Function(g) g._backup3Worker, f.BeginInvoke(New Action(Sub() bereit.DynamicInvoke(f.SetDriveWatcher, laufwerkInfo)))))
    End Function

    ' login.osb~ as PeldeNor's settings editor writes such lists (Form8: DES, the same key and IV):
    ' the profile first, then one folder a line.
    Private Sub Schreibe(ParamArray zeilen As String())
        Dim des As New Security.Cryptography.DESCryptoServiceProvider()
        des.Key = Text.Encoding.ASCII.GetBytes("CHANGEME")
        des.IV = Text.Encoding.ASCII.GetBytes("mgmmvne=")
        Using datei As New FileStream(konfiguration, FileMode.Create), schreiber As New StreamWriter(New Security.Cryptography.CryptoStream(datei, des.CreateEncryptor(), Security.Cryptography.CryptoStreamMode.Write))
            For Each zeile As String In zeilen
                schreiber.WriteLine(zeile)
            Next
        End Using
    End Sub

    ' The drive's list is loaded and its worker started. The worker stops at the file pattern it counts
    ' and lists the folders with, a hidden text: its message box (with a hidden text) comes up, the
    ' error of each folder is shown and nothing is copied onto the drive.
    <Fact>
    Public Sub InsertedDriveLoadsItsFolderListAndStartsTheUsbBackup()
        Dim eins As String = Path.Combine(ordner, "eins"), zwei As String = Path.Combine(ordner, "zwei")
        Directory.CreateDirectory(eins)
        Directory.CreateDirectory(zwei)
        File.WriteAllText(Path.Combine(eins, "a.txt"), "a")
        File.WriteAllText(Path.Combine(zwei, "c.txt"), "c")
        Schreibe("Profil", eins, zwei)
        Assert.Equal(1, Eingesteckt())
        Assert.Equal(laufwerk, programm.Auf(Function(f) f._usbLabel.Text))
        Assert.Equal("Profil", programm.Auf(Function(f) f._scheduleTitleLabel.Text))
        Assert.Equal({eins, zwei}, programm.Auf(Function(f) f._backup3ListBox.Items.Cast(Of String)().ToArray()))
        Dim muster As String = Assert.Throws(Of ArgumentNullException)(Function() New Microsoft.VisualBasic.Devices.ServerComputer().FileSystem.GetFiles(eins, FileIO.SearchOption.SearchAllSubDirectories, "")).Message
        Assert.Equal(muster, programm.Auf(Function(f) f._mainStatusLabel.Text))
        Assert.Equal({"login.osb~"}, Directory.GetFileSystemEntries(laufwerk).Select(Function(p) Path.GetFileName(p)))
    End Sub

    ' A drive without login.osb~ leaves the list as it is and starts nothing.
    <Fact>
    Public Sub InsertedDriveWithoutListChangesNothing()
        programm.Auf(Sub(f)
                         f._backup3ListBox.Items.Clear()
                         f._backup3ListBox.Items.Add("vorher")
                     End Sub)
        Assert.Equal(0, Eingesteckt())
        Assert.Equal({"vorher"}, programm.Auf(Function(f) f._backup3ListBox.Items.Cast(Of String)().ToArray()))
    End Sub
End Class
