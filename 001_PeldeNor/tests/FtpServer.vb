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

    ' The database file of that name beside the program (and beside Correction.sdf).
    Public Function Neben(name As String) As String
        Return Path.Combine(Path.GetDirectoryName(Datenbank.Datei), name)
    End Function
End Module
