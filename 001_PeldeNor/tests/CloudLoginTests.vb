' CloudBackupForm, the WebDAV connection test of the server typed into the main window.
<Collection("Programm")>
Public Class CloudLoginTests
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    ' CloudBackupForm (nothing in the program opens it yet): with the server and account of the
    ' main window it logs in and makes the test folder; the cloud folder of that server appears.
    <Fact>
    Public Sub WebDavTestConnectsToTheTypedServer()
        Dim wolke As String = NeueWolke()
        Try
            Dim ordner As String = Path.Combine(wolke, "WebDav_127.0.0.1_dav")
            Dim log As String = Verbindungstest("http://127.0.0.1/dav", "user", Function(l) Directory.Exists(ordner))
            Assert.DoesNotContain("Login refused", log)
            Assert.Contains("http://127.0.0.1/dav", log)
        Finally
            OrdnerWeg(wolke)
        End Try
    End Sub

    ' Without a user the server refuses; the test logs the refusal and stops.
    <Fact>
    Public Sub WebDavTestLogsTheRefusal()
        Dim wolke As String = NeueWolke()
        Try
            Assert.Contains("Login refused: no user name.", Verbindungstest("http://127.0.0.1/dav", "", Function(l) l.Contains("Login refused")))
            Assert.Empty(Directory.GetFileSystemEntries(wolke))
        Finally
            OrdnerWeg(wolke)
        End Try
    End Sub

    Private Function Verbindungstest(adresse As String, benutzer As String, fertig As Func(Of String, Boolean)) As String
        Dim test As CloudBackupForm = Nothing
        programm.Auf(Sub(f)
                         f.TextBox3.Text = adresse
                         f.TextBox17.Text = benutzer
                         f.TextBox18.Text = "secret"
                         test = New CloudBackupForm()
                     End Sub)
        Dim log As String = String.Empty
        Try
            programm.Auf(Sub(f) test.Show())
            Assert.True(Programm.Warte(Function()
                                           log = test.Invoke(Function() test.LogTextBox.Text)
                                           Return fertig(log)
                                       End Function, 30))
        Finally
            test.Invoke(Sub() test.Close())
        End Try
        Return log
    End Function
End Class
