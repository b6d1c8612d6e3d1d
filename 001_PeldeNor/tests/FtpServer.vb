' A local FTP server for the tests of PeldeNor's FTP jobs: Debian's pyftpdlib on 127.0.0.1, on a free
' port, with one user whose home is a temp folder; what it logs (logins, uploads) is kept.
Public Class FtpServer
    Implements IDisposable

    Public Const Benutzer As String = "backup"
    Public Const Kennwort As String = "geheim"

    Public ReadOnly Property Port As Integer
    ' The folder the server serves as "/".
    Public ReadOnly Property Wurzel As String

    Private ReadOnly prozess As Process
    Private ReadOnly log As New Text.StringBuilder()

    Public Sub New()
        _Wurzel = Path.Combine(Path.GetTempPath(), "ftpwurzel_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Wurzel)
        Dim frei As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        frei.Start()
        _Port = CType(frei.LocalEndpoint, Net.IPEndPoint).Port
        frei.Stop()
        Dim start As New ProcessStartInfo("/usr/bin/python3", String.Format("-m pyftpdlib -i 127.0.0.1 -p {0} -w -d ""{1}"" -u {2} -P {3}", Port, Wurzel, Benutzer, Kennwort)) With {
            .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
        prozess = Process.Start(start)
        AddHandler prozess.ErrorDataReceived, Sub(s, e) Merke(e.Data)
        AddHandler prozess.OutputDataReceived, Sub(s, e) Merke(e.Data)
        prozess.BeginErrorReadLine()
        prozess.BeginOutputReadLine()
        If Not Programm.Warte(AddressOf Bereit, 15) Then Throw New InvalidOperationException("pyftpdlib did not start: " & Protokoll)
    End Sub

    ' What the server has logged so far, e.g. "USER 'backup' logged in." or "USER 'backup' failed login.".
    Public ReadOnly Property Protokoll As String
        Get
            SyncLock log
                Return log.ToString()
            End SyncLock
        End Get
    End Property

    ' The local path of a remote path such as "/a/b.txt".
    Public Function Datei(remote As String) As String
        Return Path.Combine(Wurzel, remote.TrimStart("/"c))
    End Function

    Private Sub Merke(zeile As String)
        If zeile Is Nothing Then Return
        SyncLock log
            log.AppendLine(zeile)
        End SyncLock
    End Sub

    Private Function Bereit() As Boolean
        Try
            Using verbindung As New Net.Sockets.TcpClient("127.0.0.1", Port)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not prozess.HasExited Then prozess.Kill()
        prozess.WaitForExit(10000)
        Directory.Delete(Wurzel, True)
    End Sub
End Class

' Helpers of the FTP job tests: the jobs' databases made from their shipped schemas, and the message
' boxes the jobs show on their way.
Public Module FtpHilfe

    ' Makes (or makes again) the database file beside the program from the shipped schema file.
    Public Sub Schema(datei As String, schemaDatei As String)
        For Each teil As String In {"", "-wal", "-shm"}
            File.Delete(datei & teil)
        Next
        File.WriteAllBytes(datei, New Byte() {})
        Sql(datei, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, schemaDatei)))
    End Sub

    ' Runs one statement; the values are its parameters @p0, @p1, ...
    Public Sub Sql(datei As String, befehl As String, ParamArray werte() As Object)
        Using verbindung As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & datei)
            verbindung.Open()
            Dim kommando As New System.Data.SqlServerCe.SqlCeCommand(befehl, verbindung)
            For i As Integer = 0 To werte.Length - 1
                kommando.Parameters.AddWithValue("@p" & i, werte(i))
            Next
            kommando.ExecuteNonQuery()
        End Using
    End Sub

    ' The database file of that name beside the program (and beside Correction.sdf).
    Public Function Neben(name As String) As String
        Return Path.Combine(Path.GetDirectoryName(Datenbank.Datei), name)
    End Function

    ' The text of a message box (MsgBox) as Mono's message box window keeps it.
    Public Function Meldung(dialog As Form) As String
        Dim feld As Reflection.FieldInfo = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(feld Is Nothing, dialog.Text, CStr(feld.GetValue(dialog)))
    End Function

    ' Waits until the condition holds, closing every message box the program shows meanwhile as a
    ' user would; gives the texts of those message boxes in the order they came.
    Public Function Schliessend(bedingung As Func(Of Boolean), sekunden As Integer, ByRef gehalten As Boolean) As List(Of String)
        Dim texte As New List(Of String)
        Dim gesehen As New HashSet(Of Form)
        gehalten = Programm.Warte(Function()
                                      For Each dialog As Form In Programm.Dialoge()
                                          If gesehen.Add(dialog) Then texte.Add(Meldung(dialog))
                                      Next
                                      Programm.SchliesseDialoge()
                                      Return bedingung()
                                  End Function, sekunden)
        Return texte
    End Function

    ' Runs the worker as its starter does (RunWorkerAsync on the window's thread) and waits for its
    ' end, closing the message boxes it shows; gives their texts and the error the job ended with.
    Public Function Lauf(programm As Programm, worker As Func(Of Form1, System.ComponentModel.BackgroundWorker), ByRef fehler As Exception) As List(Of String)
        Dim ende As Exception = Nothing
        Dim fertig As Boolean = False
        Dim abschluss As System.ComponentModel.RunWorkerCompletedEventHandler = Sub(s, e)
                                                                                    ende = e.Error
                                                                                    fertig = True
                                                                                End Sub
        programm.Auf(Sub(f)
                         AddHandler worker(f).RunWorkerCompleted, abschluss
                         Dim vorher As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
                         Threading.SynchronizationContext.SetSynchronizationContext(New FensterKontext(f))
                         Try
                             worker(f).RunWorkerAsync()
                         Finally
                             Threading.SynchronizationContext.SetSynchronizationContext(vorher)
                         End Try
                     End Sub)
        Dim gehalten As Boolean
        Dim texte As List(Of String) = Schliessend(Function() fertig, 120, gehalten)
        programm.Auf(Sub(f) RemoveHandler worker(f).RunWorkerCompleted, abschluss)
        Assert.True(gehalten, "the job did not end")
        fehler = ende
        Return texte
    End Function

    ' Posts to the window's thread, as the window thread's own context does in a program that has only
    ' that one. Mono's WindowsFormsSynchronizationContext posts through a control made on the first
    ' window thread of the process: when the start test's program came first, a worker started by the
    ' shared program would post its end (RunWorkerCompleted, IsBusy False) to that ended thread.
    Private Class FensterKontext
        Inherits Threading.SynchronizationContext

        Private ReadOnly fenster As Form

        Public Sub New(fenster As Form)
            Me.fenster = fenster
        End Sub

        Public Overrides Sub Post(d As Threading.SendOrPostCallback, state As Object)
            fenster.BeginInvoke(d, state)
        End Sub

        Public Overrides Sub Send(d As Threading.SendOrPostCallback, state As Object)
            fenster.Invoke(d, state)
        End Sub

        Public Overrides Function CreateCopy() As Threading.SynchronizationContext
            Return Me
        End Function
    End Class
End Module
