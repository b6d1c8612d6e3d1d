' The options dialog (Form2) as the main window opens it (its default instance on the window's
' thread), with the encryption choice (Form10) and the progress window (Form4) its copy job opens.
' Its Load stops at its first line (a hidden connection string): the exception dialog shows and
' is answered, and the window comes up, as on Windows.
<Collection("Programm")>
Public Class OptionsDialogTests
    Private ReadOnly programm As Programm
    ''' <summary>
    ''' Userdatabase.sdf sits in the test run's base directory, beside settings.sdf; the tests
    ''' insert into it and read it back directly with Sql and Zeilen.
    ''' </summary>
    Private ReadOnly userdatabase As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Userdatabase.sdf")

    Public Sub New(programm As Programm)
        Me.programm = programm
        ' xUnit builds the class anew for every test, so each test first closes what an earlier
        ' one left open and then runs both schema scripts, so it starts from the tables its
        ' inserts expect.
        Aufraeumen()
        Schema(userdatabase, "Userdatabase.sql")
        Schema(AppDomain.CurrentDomain.BaseDirectory & "settings.sdf", "settings.sql")
    End Sub

    Private Function Optionen() As PeldeNor.Form2
        ' The Show runs on the window's thread through Ausloesen. Load's exception brings up a
        ' dialog whose text, the exception's ToString with its type name first, Meldung returns
        ' before Offen looks for the opened window.
        Ausloesen(programm, Sub(f) PeldeNor.My.MyProject.Forms.Form2.Show())
        Assert.StartsWith("System.ArgumentException: Format of the initialization string", Meldung(10))
        Return Offen(Of PeldeNor.Form2)(10)
    End Function

    <Fact>
    Public Sub SaveRefusesATargetOrAlgorithmWithoutPasswordAndAPasswordWithoutAlgorithm()
        Dim form2 = Optionen()
        ' Three refused combinations in turn: a target with no password, an algorithm with no
        ' password, a password with no algorithm. Each is answered with a message of empty text.
        Ausloesen(programm, Sub(f)
                                form2._dropboxCheckBox.Checked = True
                                form2._button1.PerformClick()
                            End Sub)
        Assert.Equal("", Meldung(5))
        Ausloesen(programm, Sub(f)
                                form2._dropboxCheckBox.Checked = False
                                form2._desCheckBox.Checked = True
                                form2._button1.PerformClick()
                            End Sub)
        Assert.Equal("", Meldung(5))
        Ausloesen(programm, Sub(f)
                                form2._desCheckBox.Checked = False
                                form2._passwordTextBox.Text = "geheim"
                                form2._button1.PerformClick()
                            End Sub)
        Assert.Equal("", Meldung(5))
        ' Still visible after the third refusal, so none of the three clicks saved and closed the
        ' window.
        Assert.True(programm.Auf(Function(f) form2.Visible))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub SaveWithPasswordAndAlgorithmStopsAtTheHiddenConnectionStringAndCloses()
        Dim form2 = Optionen()
        Ausloesen(programm, Sub(f)
                                form2._passwordTextBox.Text = "geheim"
                                form2._rijndaelCheckBox.Checked = True
                                form2._localCheckBox.Checked = True
                                ' Password, algorithm and a target together pass the checks, so
                                ' the save reaches the connection string. This time the message
                                ' holds only the exception's message, without its type, and the
                                ' window is disposed afterwards.
                                form2._button1.PerformClick()
                            End Sub)
        Assert.StartsWith("Format of the initialization string", Meldung(5))
        Assert.True(Programm.Warte(Function() form2.IsDisposed, 5))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub CheckingOneAlgorithmClearsTheOthers()
        Dim form2 = Optionen()
        Dim stand As String = programm.Auf(Function(f)
                                               form2._rijndaelCheckBox.Checked = True
                                               form2._desCheckBox.Checked = True
                                               form2._rc2CheckBox.Checked = True
                                               form2._tripleDesCheckBox.Checked = True
                                               ' Each box checked in turn clears the others, so
                                               ' only the last one, triple DES, stays set.
                                               Return String.Join(",", form2._rijndaelCheckBox.Checked, form2._desCheckBox.Checked, form2._rc2CheckBox.Checked, form2._tripleDesCheckBox.Checked)
                                           End Function)
        Assert.Equal("False,False,False,True", stand)
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub TrayOptionsAreStoredInEveryRowOfOptionen()
        ' One row exists beforehand; the single row expected afterwards shows that the boxes
        ' update that row, written at once without the save button.
        Sql(userdatabase, "INSERT INTO Optionen (vor_Start_Fenster, Loginfenster) VALUES ('False', 'False')")
        Dim form2 = Optionen()
        programm.Auf(Sub(f)
                         form2._checkBox2.Checked = True
                         form2._checkBox3.Checked = True
                     End Sub)
        Assert.Equal({"True|True"}, Zeilen(userdatabase, "SELECT vor_Start_Fenster, Loginfenster FROM Optionen"))
        programm.Auf(Sub(f) form2._checkBox3.Checked = False)
        Assert.Equal({"True|False"}, Zeilen(userdatabase, "SELECT vor_Start_Fenster, Loginfenster FROM Optionen"))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub DatabaseCommandBoxRunsItsResourceStatementOnUserdatabase()
        Dim form2 = Optionen()
        ' The statements fmt7/fmt10 are empty resource texts: the command stops at them.
        Ausloesen(programm, Sub(f) form2.CheckBox4.Checked = True)
        Assert.Equal("Empty SQL statement", Meldung(5))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub ClickInTheFolderBoxPutsThePickedFolderThereAndCancelKeepsIt()
        Dim ordner As String = NeuerOrdner()
        Try
            Dim form2 = Optionen()
            Ausloesen(programm, Sub(f)
                                    ' Selecting the third tab first makes the folder box visible,
                                    ' so the simulated mouse click can land on it.
                                    form2._tabControl1.SelectedTab = form2._tabPage3
                                    MausKlick(form2._textBox6)
                                End Sub)
            WaehleOrdner(ordner, 10)
            Assert.True(WarteAuf(programm, Function(f) form2._textBox6.Text = ordner))
            Ausloesen(programm, Sub(f) MausKlick(form2._textBox6))
            ' Nothing cancels the folder dialog; the box must still hold the folder chosen before.
            WaehleOrdner(Nothing, 10)
            Assert.Equal(ordner, programm.Auf(Function(f) form2._textBox6.Text))
            Aufraeumen()
        Finally
            Directory.Delete(ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub RefreshLoadsTheServerListIntoUpdateserverlisteAndBothLists()
        ' A stale row 'alt' is stored first; only alpha and beta remain after the refresh, so the
        ' old list is replaced, not extended.
        Sql(userdatabase, "INSERT INTO Updateserverliste (aaaa, zahlen) VALUES ('alt', '0')")
        Dim form2 = Optionen()
        ' The served body alpha;1;beta;2 is read as name and number pairs, giving the rows alpha|1
        ' and beta|2 and two entries in each list.
        Using server As New Listenserver("alpha;1;beta;2")
            Ausloesen(programm, Sub(f)
                                    form2._tabControl1.SelectedTab = form2.TabPage8
                                    form2.Button5.PerformClick()
                                End Sub)
            ' The lists fill some time after the click, so the test polls until the second one has
            ' both entries.
            Assert.True(Programm.Warte(Function() programm.Auf(Function(f) form2.ComboBox2.Items.Count) = 2, 20))
            ' Sent through a proxy, the request line carries the full URL, which is how the test
            ' sees the address the dialog asks for.
            Assert.Equal("GET http://www.vendor.example/downloads/Updates/liste.txt HTTP/1.1", server.Anfrage)
        End Using
        Assert.Equal({"alpha|1", "beta|2"}, Zeilen(userdatabase, "SELECT aaaa, zahlen FROM Updateserverliste"))
        Assert.Equal("alpha,beta/alpha,beta", programm.Auf(Function(f) String.Join(",", form2.ComboBox1.Items.Cast(Of Object)) & "/" & String.Join(",", form2.ComboBox2.Items.Cast(Of Object))))
        ' Removes the liste.txt that the refresh leaves in the base directory.
        File.Delete(AppDomain.CurrentDomain.BaseDirectory & "liste.txt")
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub RetryWithTheServerUnreachableReportsItAndKeepsTheStoredList()
        Sql(userdatabase, "INSERT INTO Updateserverliste (aaaa, zahlen) VALUES ('alt', '0')")
        Dim form2 = Optionen()
        ' Given Nothing, the proxy's port is closed, so the connection is refused and the dialog
        ' reports the site unreachable; Meldung gets a longer wait of 30 for that failure.
        Using server As New Listenserver(Nothing)
            Ausloesen(programm, Sub(f)
                                    form2._tabControl1.SelectedTab = form2.TabPage9
                                    form2.Button6.PerformClick()
                                End Sub)
            Assert.StartsWith("Die Webseite konnte nicht erreicht werden", Meldung(30))
        End Using
        ' The failed retry leaves the stored row alt|0 untouched.
        Assert.Equal({"alt|0"}, Zeilen(userdatabase, "SELECT aaaa, zahlen FROM Updateserverliste"))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub FolderCopyAfterTheEncryptionChoiceCopiesIntoTheTarget()
        Sql(userdatabase, "INSERT INTO Optionen (hatpasswort, comprimieren) VALUES (0, 0)")
        Dim quelle As String = NeuerOrdner(), ablage As String = NeuerOrdner()
        Dim ziel As String = Path.Combine(ablage, "ziel")
        File.WriteAllText(Path.Combine(quelle, "a.txt"), "A")
        File.WriteAllText(Path.Combine(quelle, "b.txt"), "B")
        Try
            programm.Auf(Sub(f)
                             ' With ezip and erij reset to False, the True values asserted later
                             ' can only come from the encryption choice.
                             f.ezip = False
                             f.erij = False
                         End Sub)
            Dim form2 = Optionen()
            Ausloesen(programm, Sub(f) form2._button4.PerformClick())
            ' WaehleOrdner answers each folder dialog and returns its title, which proves the
            ' order: source folder first, then target. ziel does not exist yet and is created by
            ' the copy.
            Assert.Equal("Please choose a folder.", WaehleOrdner(quelle, 10))
            Assert.Equal("Please choose the target path.", WaehleOrdner(ziel, 10))
            Dim form10 = Offen(Of PeldeNor.Form10)(10)
            ' The pause lets Form10 finish coming up on the copy's thread before the test drives
            ' it.
            Threading.Thread.Sleep(1000)
            ' The copy shows its progress window on the worker's thread: the windows of this thread
            ' are hidden meanwhile (see Programm.Verborgen).
            programm.Auf(Sub(f) f.Hide())
            ' Form10 belongs to another thread, so its controls are set through its own Invoke.
            form10.Invoke(Sub()
                              form2.Hide()
                              form10.ZipCheckBox.Checked = True
                              form10.RijndaelCheckBox.Checked = True
                              form10.PasswordTextBox.Text = "geheim"
                              form10.OkButton.PerformClick()
                          End Sub)
            ' Expected: zip, Rijndael and the password taken over from Form10, efertig set,
            ' eabbruch not set.
            Assert.Equal("True,True,geheim,True,False", programm.Auf(Function(f) String.Join(",", f.ezip, f.erij, f.epassword, f.efertig, f.eabbruch)))
            Assert.Equal(quelle & "/" & ziel, programm.Auf(Function(f) form2._pathLabel.Text & "/" & form2._pathLabel2.Text))
            ' The worker shows the progress window, copies, and closes it two seconds later. The stop
            ' flag it sets and the one it checks are both hidden texts, so it stops after the first file.
            Assert.NotNull(Offen(Of PeldeNor.Form4)(10))
            Assert.True(Programm.Warte(Function() Not Application.OpenForms.OfType(Of PeldeNor.Form4)().Any(), 20))
            Dim kopiert As String() = Directory.GetFiles(ziel)
            Assert.Single(kopiert)
            ' Which of a.txt and b.txt gets copied is not fixed, so the content is compared with
            ' the source file of the same name.
            Assert.Equal(File.ReadAllText(Path.Combine(quelle, Path.GetFileName(kopiert(0)))), File.ReadAllText(kopiert(0)))
            Aufraeumen()
        Finally
            ' Shows the main window again whatever happened, because the test hid it.
            programm.Auf(Sub(f) f.Show())
            Directory.Delete(quelle, True)
            Directory.Delete(ablage, True)
        End Try
    End Sub

    <Fact>
    Public Sub CancelledEncryptionChoiceCopiesNothingAndResetsTheCancel()
        Dim quelle As String = NeuerOrdner(), ablage As String = NeuerOrdner()
        Dim ziel As String = Path.Combine(ablage, "ziel")
        File.WriteAllText(Path.Combine(quelle, "a.txt"), "A")
        Try
            Dim form2 = Optionen()
            ' As Form1 opens the options to a backup: the window is shown, then its button clicked.
            Ausloesen(programm, Sub(f) form2.OpenBackupButton.PerformClick())
            WaehleOrdner(quelle, 10)
            WaehleOrdner(ziel, 10)
            Dim form10 = Offen(Of PeldeNor.Form10)(10)
            Threading.Thread.Sleep(1000)
            ' Cancel instead of OK: efertig must become True with eabbruch reset to False, the
            ' worker must not be busy, and the target folder is never created.
            form10.Invoke(Sub() form10.CancelButton.PerformClick())
            Assert.True(Programm.Warte(Function() programm.Auf(Function(f) f.efertig AndAlso Not f.eabbruch), 10))
            ' The second pause gives the worker time to stop before IsBusy is read.
            Threading.Thread.Sleep(1000)
            Assert.False(programm.Auf(Function(f) form2._recodeWorker.IsBusy))
            Assert.False(Directory.Exists(ziel))
            Aufraeumen()
        Finally
            Directory.Delete(quelle, True)
            Directory.Delete(ablage, True)
        End Try
    End Sub

    ' The main window's backup button shows the options (open already: their Load stops at its
    ' first line) and clicks their backup button, which asks for the folder to copy.
    <Fact>
    Public Sub MainWindowsBackupButtonOpensTheOptionsFolderCopy()
        ' Opening the options first makes them the open window that the main window's backup
        ' button works with.
        Optionen()
        KlickeAuf(programm, "_action5Button")
        ' Nothing cancels the first folder dialog; only its title, asking for the folder to copy,
        ' matters here.
        Assert.Equal("Please choose a folder.", WaehleOrdner(Nothing, 10))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub DeleteBackupsButtonShowsTheProgressWindow()
        Dim form2 = Optionen()
        Ausloesen(programm, Sub(f)
                                form2._tabControl1.SelectedTab = form2._tabPage2
                                form2._button3.PerformClick()
                            End Sub)
        Assert.NotNull(Offen(Of PeldeNor.Form4)(10))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub DropboxButtonOpensTheDropboxLogin()
        Dim form2 = Optionen()
        Ausloesen(programm, Sub(f)
                                form2._tabControl1.SelectedTab = form2._tabPage2
                                form2._button2.PerformClick()
                            End Sub)
        ' Form3's own Load reports where its database (resource texts) stops.
        Assert.NotNull(Meldung(10))
        Assert.NotNull(Offen(Of PeldeNor.Form3)(10))
        Aufraeumen()
    End Sub

    ' A web proxy on this machine for the dialog's download: it answers the one request with the
    ' given list, or, given Nothing, is not there at all (the port is closed). Nothing leaves this machine.
    Private Class Listenserver
        Implements IDisposable

        ''' <summary>
        ''' Port 0 lets the system pick a free port on the loopback address, read back after Start.
        ''' </summary>
        Private ReadOnly lauscher As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ''' <summary>
        ''' The process-wide default proxy is saved here and put back in Dispose, so later web
        ''' requests use their former proxy again.
        ''' </summary>
        Private ReadOnly vorher As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Public Anfrage As String

        Public Sub New(liste As String)
            lauscher.Start()
            Dim port As Integer = CType(lauscher.LocalEndpoint, Net.IPEndPoint).Port
            ' Replacing the default proxy sends the dialog's web requests to this listener instead
            ' of the real host.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & port)
            If liste Is Nothing Then
                ' Stopped at once, the port refuses connections, which stands for an unreachable
                ' site.
                lauscher.Stop()
                Return
            End If
            Dim antwort As New Threading.Thread(
                Sub()
                    Using verbindung = lauscher.AcceptTcpClient(), strom = verbindung.GetStream()
                        Dim puffer(8191) As Byte
                        ' One read of up to 8192 bytes; only the part before the first CR, the
                        ' request line, is kept in Anfrage for the test.
                        Anfrage = System.Text.Encoding.ASCII.GetString(puffer, 0, strom.Read(puffer, 0, puffer.Length)).Split(ControlChars.Cr)(0)
                        Dim inhalt As Byte() = System.Text.Encoding.UTF8.GetBytes(liste)
                        ' An HTTP/1.0 reply with Content-Length and Connection: close, so the
                        ' client reads exactly the list and the connection ends when the Using
                        ' closes it.
                        Dim kopf As Byte() = System.Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & inhalt.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                        strom.Write(kopf, 0, kopf.Length)
                        strom.Write(inhalt, 0, inhalt.Length)
                    End Using
                End Sub)
            ' As a background thread it does not keep the test process alive if no request ever
            ' arrives and AcceptTcpClient keeps waiting.
            antwort.IsBackground = True
            antwort.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Net.WebRequest.DefaultWebProxy = vorher
            lauscher.Stop()
        End Sub
    End Class
End Class
