Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider.DropBox

' What the cloud backup tests share: the SharpBox stand-in's cloud in a temp folder, a source folder
' with files of our own, rows in Correction.sdf, and a job started on its worker as the program
' starts it, waited for while the message boxes it shows are closed as a user would.
Public Module Wolke

    ' A new empty cloud for one test: the stand-in reads SHARPBOX_CLOUD_ROOT at each Open.
    Public Function NeueWolke() As String
        Dim wurzel As String = Path.Combine(Path.GetTempPath(), "pn-cloud-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(wurzel)
        Environment.SetEnvironmentVariable("SHARPBOX_CLOUD_ROOT", wurzel)
        Return wurzel
    End Function

    ' A source folder with a.txt and sub/b.txt.
    Public Function NeueQuelle() As String
        Dim quelle As String = Path.Combine(Path.GetTempPath(), "pn-src-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(quelle, "sub"))
        File.WriteAllText(Path.Combine(quelle, "a.txt"), "alpha")
        File.WriteAllText(Path.Combine(quelle, "sub", "b.txt"), "beta")
        Return quelle
    End Function

    ' Where the full backups put a local folder: they cut the path at its last separator and drop
    ' its first two characters (a drive letter and colon on Windows, "/t" of "/tmp" here).
    Public Function Ordner(wolke As String, konfiguration As String, oben As String, lokal As String) As String
        Return Path.Combine(wolke, konfiguration, oben, lokal.Substring(2))
    End Function

    Public Sub OrdnerWeg(ParamArray ordner() As String)
        For Each o As String In ordner
            If Directory.Exists(o) Then Directory.Delete(o, True)
        Next
    End Sub

    Public Function Zahl(text As String) As Long
        Using verbindung As New SqlCeConnection("Data Source=" & Datenbank.Datei)
            verbindung.Open()
            Return CLng(New SqlCeCommand(text, verbindung).ExecuteScalar())
        End Using
    End Function

    ' A Dropbox access token from the stand-in's sign-in, written where a job reads it.
    Public Sub DropboxToken(datei As String)
        Dim config = DirectCast(CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.DropBox), DropBoxConfiguration)
        Dim anfrage = DropBoxStorageProviderTools.GetDropBoxRequestToken(config, "key", "secret")
        Dim token = DropBoxStorageProviderTools.ExchangeDropBoxRequestTokenIntoAccessToken(config, "key", "secret", anfrage)
        Using ziel As FileStream = File.Create(datei)
            Call New CloudStorage().SerializeSecurityToken(token).CopyTo(ziel)
        End Using
    End Sub

    ' The file beside the program as the program sees it (the test runner may run a shadow copy).
    Public Function BeimProgramm(name As String) As String
        Return Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), name)
    End Function

    ' The Dropbox change queue armed: the Dropbox box ticked as a user ticks it (with dw.exe beside the
    ' program, which the box asks for); the worker label "processing", which no starter sets (see the
    ' README), and a number in tbx0.
    Public Sub DropboxAn(programm As Programm)
        Dim dw As String = BeimProgramm("dw.exe")
        File.WriteAllBytes(dw, New Byte() {})
        Try
            programm.Auf(Sub(f)
                             f._dropboxCheckBox.Checked = True
                             f._dropboxWorkerLabel.Text = "processing"
                             f.tbx0.Text = "0"
                         End Sub)
        Finally
            File.Delete(dw)
        End Try
    End Sub

    ' The main window's log (AddLogEntry, AddLogMessage, AppendLog, ... write there).
    Public Function Protokoll(programm As Programm) As String
        Return programm.Auf(Function(f) f.RichTextBox1.Text)
    End Function
End Module
