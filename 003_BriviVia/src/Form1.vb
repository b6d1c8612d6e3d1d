Imports System.IO
Imports System.Threading
Imports System.Data.SqlServerCe
Imports Alphaleonis.Win32

Public Class Form1
    ''' <summary>
    ''' Delegate passed by sicherhol to CopyFileEx as its progress routine. When it is Nothing at
    ''' call time, the API copies without calling back.
    ''' </summary>
    Dim cph As CopyProgressHandler

    ''' <summary>
    ''' Retry toggle shared by every backup handler. A failed direct copy with versuch at 0 raises
    ''' it to 1 and runs the snapshot copy. The next failed copy from any handler finds 1, resets it
    ''' to 0 and does nothing more. So failures one, three and five get a snapshot attempt, while
    ''' two and four do not. Successful copies leave the value unchanged.
    ''' </summary>
    Public versuch As Integer
    ''' <summary>
    ''' Total size in bytes of the verz2db folders, as last measured by bgwordnergroesse. It starts
    ''' at 0 and keeps its value between runs of that worker, so each run compares its new
    ''' measurement against the previous run's result.
    ''' </summary>
    Public verzgroesse As Double = 0
    ''' <summary>
    ''' Lock object for log, so that handlers and background workers running at the same time do not
    ''' append to the log file at once.
    ''' </summary>
    Private Shared ReadOnly logSperre As New Object

    ''' <summary>
    ''' Win32 copy used for the path inside the snapshot. pbCancel 0 passes no cancel flag, and
    ''' dwCopyFlags 0 lets an existing destination be overwritten. The result is nonzero on success
    ''' and zero on failure, which is what sicherhol tests.
    ''' </summary>
    Private Declare Auto Function CopyFileEx Lib "kernel32.dll" (ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal lpProgressRoutine As CopyProgressHandler, ByVal lpData As Integer, ByVal pbCancel As Integer, ByVal dwCopyFlags As Integer) As Integer

    ''' <summary>
    ''' Shape of the routine CopyFileEx calls while copying. Its return value tells the API whether
    ''' to continue, cancel or stop the copy.
    ''' </summary>
    Private Delegate Function CopyProgressHandler(ByVal TotalFileSize As Long, ByVal TotalBytesTransferred As Long, ByVal StreamSize As Long, ByVal StreamBytesTransferred As Long, ByVal dwStreamNumber As Integer, ByVal dwCallbackReason As Integer, ByVal hSourceFile As Integer, ByVal hDestinationFile As Integer, ByVal lpData As Integer) As Long

    ''' <summary>
    ''' Writes a closing entry to the log when the form, and with it every watcher, goes away.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        log(Chr(34) & "Watchdog beendet" & Chr(34))
    End Sub

    ''' <summary>
    ''' Prepares the data folder under the all-users application data directory. It creates the
    ''' folder and the empty control, error, log and marker files if they are absent, points the
    ''' watchers at that folder and switches event raising on. Files that already exist are left as
    ''' they are, so their contents survive a restart.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Every method below rebuilds this base path the same way. A trailing backslash is ensured
        ' and then "\OnlinebackupD\" is appended, which yields a doubled separator that Windows
        ' path parsing accepts.
        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        ' Directory.CreateDirectory also creates any missing parent folders, so the files below
        ' can always be created once this succeeds.
        If Not Directory.Exists(applicationdatadir & "\OnlinebackupD\") Then
            Directory.CreateDirectory(applicationdatadir & "\OnlinebackupD\")
        End If
        log(Chr(34) & "Daten verzeichnis:" & applicationdatadir & Chr(34))

        ' File.Create returns an open stream. Closing it at once releases the handle, so handlers
        ' and other programs can open the new empty file.
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\fswLOKAL.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\fswLOKAL.txt").Close()
        End If
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\fswFTP.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\fswFTP.txt").Close()
        End If
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\fswDROPBOX.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\fswDROPBOX.txt").Close()
        End If
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\errfswLOKAL.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\errfswLOKAL.txt").Close()
        End If
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\errfswFTP.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\errfswFTP.txt").Close()
        End If
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\errfswDROPBOX.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\errfswDROPBOX.txt").Close()
        End If
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\log.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\log.txt").Close()
        End If
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\fswverz2db.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\fswverz2db.txt").Close()
        End If
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\fswverz2db2.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\fswverz2db2.txt").Close()
        End If
        If Not File.Exists(applicationdatadir & "\OnlinebackupD\fswordnergroesse.txt") Then
            File.Create(applicationdatadir & "\OnlinebackupD\fswordnergroesse.txt").Close()
        End If

        ' All thirteen watchers observe the same folder. Only Path is set here, so which file
        ' change reaches which handler depends on each watcher's own settings.
        fswdropbox.Path = applicationdatadir & "\OnlinebackupD\"
        fswlokal.Path = applicationdatadir & "\OnlinebackupD\"
        fswftp.Path = applicationdatadir & "\OnlinebackupD\"
        fswverz2db.Path = applicationdatadir & "\OnlinebackupD\"
        fswverz2db2.Path = applicationdatadir & "\OnlinebackupD\"
        fswordnergroesse.Path = applicationdatadir & "\OnlinebackupD\"
        fswcloudme.Path = applicationdatadir & "\OnlinebackupD\"
        fswtonline.Path = applicationdatadir & "\OnlinebackupD\"
        fswstrato.Path = applicationdatadir & "\OnlinebackupD\"
        fsweunde.Path = applicationdatadir & "\OnlinebackupD\"
        fswverschiedene1.Path = applicationdatadir & "\OnlinebackupD\"
        fswverschiedene2.Path = applicationdatadir & "\OnlinebackupD\"
        fsweigener.Path = applicationdatadir & "\OnlinebackupD\"

        ' Ten watchers are switched on here. fswverz2db, fswverz2db2 and fswordnergroesse get a
        ' path above, but this method leaves their EnableRaisingEvents untouched.
        fswlokal.EnableRaisingEvents = True
        fswdropbox.EnableRaisingEvents = True
        fswftp.EnableRaisingEvents = True
        fswcloudme.EnableRaisingEvents = True
        fswtonline.EnableRaisingEvents = True
        fswstrato.EnableRaisingEvents = True
        fsweunde.EnableRaisingEvents = True
        fswverschiedene1.EnableRaisingEvents = True
        fswverschiedene2.EnableRaisingEvents = True
        fsweigener.EnableRaisingEvents = True

        log(Chr(34) & "Daten verzeichnis:" & applicationdatadir & Chr(34))
    End Sub

    ''' <summary>
    ''' Probe for whether a path can be read right now, and directories always pass. For a file, the
    ''' FileStream constructor throws when the file is missing or another process holds it open for
    ''' writing or exclusively. That exception becomes False, which the handlers take as the cue for
    ''' the snapshot route.
    ''' </summary>
    Private Function saveCopy(ByVal Path As String) As Boolean
        If Directory.Exists(Path) Then
            Return True
        End If
        Try

            ' Try to grab a file shared read access.
            Dim FileStream As New FileStream(Path, FileMode.Open, FileAccess.Read, FileShare.Read)
            ' The stream is closed at once, so the probe holds no handle on the file when the real
            ' copy starts.
            FileStream.Close()
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies a file that could not be opened normally by reading it from a Volume Shadow Copy
    ''' snapshot of its volume. Nothing happens when the source does not exist. Results go only to
    ''' the log, and callers get nothing back. Any exception in the snapshot steps is logged and
    ''' swallowed.
    ''' </summary>
    Private Sub sicherhol(ByVal DATEIQUELLE As String, ByVal DATEIZIEL As String)
        Dim a As Double = 0

        If File.Exists(DATEIQUELLE) Then
            a = My.Computer.FileSystem.GetFileInfo(DATEIQUELLE).Length

            ' Waits until the file stops growing. The size is read every 250 ms, and the loop ends
            ' at the first poll where it has not changed. Example: 100 bytes at the start and 180
            ' after 250 ms (logged, new reference 180), then still 180 after 500 ms, so the
            ' snapshot starts about half a second later. A file whose size keeps changing keeps
            ' this loop running.
            While True
                Thread.Sleep(250)
                If My.Computer.FileSystem.GetFileInfo(DATEIQUELLE).Length <> a Then
                    log(Chr(34) & "Warte Datei wird noch kopiert:" & DATEIQUELLE & Chr(34))
                    a = My.Computer.FileSystem.GetFileInfo(DATEIQUELLE).Length
                Else
                    Exit While
                End If
            End While

            ' Used only to find the volume root of the source, which decides which volume is
            ' snapshotted.
            Dim sourcefile As New System.IO.FileInfo(DATEIQUELLE)
            Dim vssImpl As Vss.IVssImplementation
            Dim vssBackup As Vss.IVssBackupComponents
            Dim newSnapshotSetIds As Guid
            Dim newSnapshotId As Guid

            ' The snapshot steps run in the order the VSS requester API needs: initialize, set the
            ' backup state, gather writer metadata, open a snapshot set, add the volume, prepare,
            ' create the snapshot, then read its properties. A step that fails or runs out of
            ' order throws, which lands in the Catch below.
            Try

                vssImpl = Vss.VssUtils.LoadImplementation()
                vssBackup = vssImpl.CreateVssBackupComponents()

                ' initialize backup components
                vssBackup.InitializeForBackup(Nothing)

                ' call SetBackupState to indicate that full VSS backup is done
                vssBackup.SetBackupState(False, True, Vss.VssBackupType.Full, False)

                ' Gather writer metadata
                vssBackup.GatherWriterMetadata()
                ' Start the snapshot set
                newSnapshotSetIds = vssBackup.StartSnapshotSet()


                ' the path root can be the volume letter C:\ (backup the obivous way)
                ' by explicity backup the root folder somewhere else on the system in order
                ' to copy the metadata files subset 

                Dim fileRoot As String = sourcefile.Directory.Root.Name

                ' The whole volume holding the source is snapshotted, named by its root such as
                ' "C:\". The returned id is needed afterwards to ask where the snapshot is
                ' exposed.
                newSnapshotId = vssBackup.AddToSnapshotSet(fileRoot, Guid.Empty)
                vssBackup.PrepareForBackup()
                vssBackup.DoSnapshotSet()

                ' The properties carry the device path under which the snapshot can be read like a
                ' volume.
                Dim snapshotProps As Vss.VssSnapshotProperties = vssBackup.GetSnapshotProperties(newSnapshotId)

                ' Maps the live path into the snapshot by swapping the volume root for the
                ' snapshot device path plus a backslash. Example: root "C:\" and device
                ' "\\?\GLOBALROOT\Device\HarddiskVolumeShadowCopy3" turn "C:\Daten\a.doc" into
                ' "\\?\GLOBALROOT\Device\HarddiskVolumeShadowCopy3\Daten\a.doc".
                Dim snapshotFile As String = DATEIQUELLE.Replace(fileRoot, snapshotProps.SnapshotDeviceObject + "\")
                ' Copies from the frozen snapshot image to the target. The live file may stay
                ' locked by its owner the whole time.
                Dim kopiert As Integer = CopyFileEx(snapshotFile, DATEIZIEL, cph, 0, 0, 0)
                ' The snapshot set is removed right after the copy and before the result is
                ' checked, so it is dropped whether or not the copy succeeded.
                vssBackup.DeleteSnapshotSet(newSnapshotSetIds, True)
                If kopiert <> 0 Then
                    log(Chr(34) & "Sicherung per VSS Kopie erfogreich:" & Chr(34) & snapshotFile.ToString)
                Else
                    log(Chr(34) & "Fehler im Snapshot Copy:" & Chr(34) & DATEIQUELLE.ToString)
                End If
            Catch fehler As Exception
                log(Chr(34) & "Fehler im Snapshot Copy:" & Chr(34) & DATEIQUELLE.ToString & fehler.Message & Chr(34) & fehler.StackTrace)

            Finally
                ' vssBackup is still Nothing if loading the implementation or creating the
                ' components failed, so Dispose can throw itself. The inner Try keeps that from
                ' escaping the Finally.
                Try
                    vssBackup.Dispose()
                Catch B As Exception
                End Try
            End Try

        End If
    End Sub


    ''' <summary>
    ''' Progress routine in the CopyProgressHandler shape. It writes the byte count and percentage
    ''' to the console and always asks the copy to continue.
    ''' </summary>
    Private Function sicherhol(ByVal TotalFileSize As Long, ByVal TotalBytesTransferred As Long, ByVal StreamSize As Long, ByVal StreamBytesTransferred As Long, ByVal dwStreamNumber As Integer, ByVal dwCallbackReason As Integer, ByVal hSourceFile As Integer, ByVal hDestinationFile As Integer, ByVal lpData As Integer) As Integer
        Dim percent As Double = 100

        ' For an empty file the division is skipped, so percent keeps its starting value of 100.
        ' Otherwise, for example, 500 of 2000 bytes gives (500 / 2000) * 100 = 25, printed as
        ' 25.00 or 25,00 depending on culture.
        If TotalFileSize = 0 Then
        Else
            percent = (TotalBytesTransferred / TotalFileSize) * 100
        End If

        ' Moving the cursor back to column 0 makes each report overwrite the previous one instead
        ' of starting a new console line.
        Console.CursorLeft = 0
        Console.Write("Copying file " & TotalBytesTransferred & " of " & TotalFileSize & " (" & Format(percent, "##0.00") & "%)")
        Return 0    ' return 0 to continue the file copy operation. return 1 to cancel.
        ' 2 to stop the copy operation, and can be resumed later.

    End Function


    ''' <summary>
    ''' Local-disk backup job. It reads the source and target from fswLOKAL.txt and copies directly
    ''' when the source can be opened. Otherwise, on alternate failures, it falls back to a snapshot
    ''' copy and marks errfswLOKAL.txt. Unlike the other job handlers, it does nothing when the
    ''' source file does not exist.
    ''' </summary>
    Private Sub fswlokal_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswlokal.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswLOKAL.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswLOKAL.txt"
        ' Reads the control file until it succeeds. The content is expected as source, a double
        ' quote, then the target, e.g. C:\Daten\a.doc"E:\Sicherung\a.doc", which splits into the
        ' source, the target and whatever follows. If the file is locked or holds no quote, the
        ' read or Zeilen(1) throws. The loop then logs, waits 5 ms and tries again, with no limit
        ' on attempts.
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                ' The short pause gives the writer of the control file time to finish before the
                ' next read.
                Thread.Sleep(5)
                log("Fehler beim Lesen Datei: " & A.Message)
                Continue While
            End Try
            Exit While
        End While


        ' Ends the handler without work when the source is missing. File.Exists also returns False
        ' for a directory, so a directory source stops here too.
        If File.Exists(SIcherungsquell) Then
            ' Direct route: File.Copy with overwrite True replaces an earlier backup at the
            ' target. A failure here, such as a missing target folder, is only logged and does not
            ' lead to the snapshot route.
            If saveCopy(SIcherungsquell) Then
                Try
                    log(Chr(34) & "Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                    File.Copy(SIcherungsquell, SIcherungsziel, True)

                    log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
                Catch X As Exception
                    log(Chr(34) & "Fehler beim Kopieren" & Chr(34) & X.Message)
                End Try
            Else
                ' A failed probe only leads to a snapshot copy and an error marker when the shared
                ' toggle is 0.
                If versuch >= 1 Then
                    versuch = 0
                Else
                    versuch = versuch + 1
                    log(Chr(34) & "Datei konnte nicht kopiert werden VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                    ' The snapshot copy runs synchronously in this handler and can take seconds,
                    ' including its size-stability wait.
                    sicherhol(SIcherungsquell, SIcherungsziel)
                    Try
                        ' The marker is overwritten with the single line "Error" in quotes after
                        ' every snapshot attempt, whatever its outcome, because sicherhol reports
                        ' nothing back.
                        Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                        sw.WriteLine(Chr(34) & "Error" & Chr(34))
                        sw.Close()
                    Catch A As Exception
                        log("Fehler beim Schreiben der ErrorDatei:" & A.Message)
                    End Try
                End If

            End If
            ' Lets the message loop process pending messages after a possibly long copy.
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Appends one line, the current time, "::" and the text, to log.txt in the data folder. It
    ''' always returns an empty string. The time follows the current culture's format. Write
    ''' failures are swallowed, so logging never interrupts a backup step.
    ''' </summary>
    Public Function log(ByVal text As String) As String
        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Logpfad As String = applicationdatadir & "\OnlinebackupD\log.txt"

        ' The lock object is Shared, so logging is serialized across every thread and every
        ' instance of the form.
        SyncLock logSperre
            Try
                ' Append mode inside Using closes the file after each line, so other programs can
                ' read the log between entries.
                Using swLogfile As New StreamWriter(Logpfad, True)
                    swLogfile.WriteLine(Now & "::" & text)
                End Using

            Catch fehler As Exception
            End Try
        End SyncLock

        Return String.Empty
    End Function

    ''' <summary>
    ''' FTP backup job with the same flow as the local one, using fswFTP.txt and errfswFTP.txt, but
    ''' without the existence check up front. A missing source makes the probe fail. On alternate
    ''' failures it reaches sicherhol, which then does nothing because the file is absent, and the
    ''' error marker is still written.
    ''' </summary>
    Private Sub fswftp_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswftp.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswFTP.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswFTP.txt"
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                Thread.Sleep(5)
                log(A.Message)
                Continue While
            End Try
            Exit While
        End While


        ' The probe decides the route. True copies directly; False goes to the shared toggle and
        ' possibly the snapshot copy.
        If saveCopy(SIcherungsquell) Then
            Try
                log("Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString)
                File.Copy(SIcherungsquell, SIcherungsziel, True)

                log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
            Catch X As Exception
                log("Fehler beim Kopieren:" & Chr(34) & X.Message)
            End Try
        Else
            If versuch >= 1 Then
                versuch = 0
            Else
                versuch = versuch + 1
                log("Datei konnte nicht kopiert werden erfordert VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                sicherhol(SIcherungsquell, SIcherungsziel)
                Try
                    Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                    sw.WriteLine(Chr(34) & "Error" & Chr(34))
                    sw.Close()
                Catch A As Exception
                    log("Fehler beim Schreiben der ErrorDatei:" & A.Message)
                End Try
            End If

        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Dropbox backup job, like the FTP job. Before the snapshot copy it also waits a second and
    ''' looks the source path up in the dropbox table.
    ''' </summary>
    Private Sub fswdropbox_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswdropbox.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswDROPBOX.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswDROPBOX.txt"
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                Thread.Sleep(5)
                log(A.Message)
                Continue While
            End Try
            Exit While
        End While


        If saveCopy(SIcherungsquell) Then
            Try
                log(Chr(34) & "Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString)
                File.Copy(SIcherungsquell, SIcherungsziel, True)

                log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
            Catch X As Exception
                log("Fehler beim Kopieren:" & Chr(34) & X.Message)
            End Try
        Else
            If versuch >= 1 Then
                versuch = 0
            Else
                versuch = versuch + 1
                log(Chr(34) & "Datei konnte nicht kopiert werden erfordert VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                ' The one-second pause gives another process a chance to release the file before
                ' the lookup and snapshot copy.
                log(Chr(34) & "warte 1 Sekunde auf Freigabe" & Chr(34))
                Thread.Sleep(1000)
                ' The query returns only rows whose path equals the source. A non-empty result is
                ' therefore the stored path matching it. An empty result, from no row or a
                ' database error, keeps the original source.
                Dim SicD As String = sqlabfrage(SIcherungsquell, "dropbox")
                If SicD <> String.Empty Then
                    log(SIcherungsquell & " bekommt den neuen Pfad: " & SicD)
                    SIcherungsquell = SicD
                Else
                    log(SIcherungsquell & " kein neuerer Pfad gefunden, führe normale Sicherung durch")
                End If
                sicherhol(SIcherungsquell, SIcherungsziel)
                Try
                    Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                    sw.WriteLine(Chr(34) & "Error" & Chr(34))
                    sw.Close()
                Catch A As Exception
                    log(Chr(34) & "Fehler beim Schreiben der ErrorDatei:" & A.Message)
                End Try
            End If

        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns the database file path kept in Database.txt, taken as everything before the first
    ''' double quote. For content C:\DB\sicherung.sdf" the result is C:\DB\sicherung.sdf, and a file
    ''' without quotes yields its whole content. If the file cannot be read, the error is logged and
    ''' an empty string is returned, which makes the caller's Open fail.
    ''' </summary>
    Private Function DBINitail() As Object
        Dim Datenbankdatei As String
        Dim Datenbankpfad As String
        Dim Zeilen As String()
        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Datenbankdatei = applicationdatadir & "\OnlinebackupD\Database.txt"
        Datenbankpfad = String.Empty
        Try
            Dim sr As StreamReader = New StreamReader(Datenbankdatei)
            Dim line As String = sr.ReadToEnd()
            ' Split on the quote character: field 0 is the path, and anything after the first
            ' quote, such as a line break, is ignored.
            Zeilen = Split(line, Chr(34))
            Datenbankpfad = Zeilen(0)
            sr.Close()
            Application.DoEvents()
        Catch fehler As Exception
            log(fehler.Message)
        End Try
        Return Datenbankpfad
    End Function


    ''' <summary>
    ''' Looks up Dateispfad in the table chosen by Art and returns the last matching path, or an
    ''' empty string when nothing matches or anything fails. The Art values "dropbox", "lokaldisc",
    ''' "FTP", "cloudme", "verz2db" and "verz2db2" select a statement. Any other value leaves Sql
    ''' empty, the command fails and is logged, and the result is empty.
    ''' </summary>
    Private Function sqlabfrage(ByVal Dateispfad As String, ByVal Art As String) As String
        Dim reader As SqlCeDataReader = Nothing
        Dim lesen As SqlCeCommand
        Dim Sql As String = String.Empty
        Dim verb As SqlCeConnection


        ' Each call builds a new connection from the path in Database.txt. An empty path there
        ' makes Open throw inside the Try.
        verb = New SqlCeConnection("Data Source=" & DBINitail() & ";Persist Security Info=False;")

        Dim Ergebnis As String = String.Empty

        Try
            verb.Open()

            If Art = "dropbox" Then
                Sql = "SELECT path FROM dropbox WHERE path=@path"
            ElseIf Art = "lokaldisc" Then
                Sql = "SELECT path FROM lokal WHERE path=@path"
            ElseIf Art = "FTP" Then
                Sql = "SELECT path FROM ftp WHERE path=@path"
            ElseIf Art = "cloudme" Then
                Sql = "SELECT path FROM ftp WHERE path=@path"
            ElseIf Art = "verz2db" Then
                Sql = "SELECT path FROM verz2db WHERE path=@path"
            ElseIf Art = "verz2db2" Then
                Sql = "SELECT path FROM verz2db2 WHERE path=@path"
            End If
            lesen = New SqlCeCommand(Sql, verb)
            ' The path is passed as a parameter, so quotes and other characters in file names
            ' cannot change the statement.
            lesen.Parameters.AddWithValue("@path", Dateispfad)
            lesen.ExecuteNonQuery()

            ' When several rows match, the loop keeps overwriting Ergebnis and the last non-null
            ' value wins.
            reader = lesen.ExecuteReader()
            While reader.Read()
                If Not IsDBNull(reader("path")) Then
                    Ergebnis = CStr(reader("path"))
                End If
            End While

            verb.Close()
        Catch fehler As Exception
            log("Sql Fehler in sqlabfrage abruf" & fehler.Message)
        Finally
            ' The Finally closes the reader and connection on every route. Closing an already
            ' closed connection is allowed, so the Close inside the Try does not conflict.
            If reader IsNot Nothing Then reader.Close()
            verb.Close()
        End Try
        Return Ergebnis
    End Function

    ''' <summary>
    ''' Rebuilds table Datenbankexport. It empties the table, then for each folder listed in verz2db
    ''' it collects the FileInfo objects DateiSuche returns and inserts each file path with its last
    ''' write time as text. It runs on the worker started by fswverz2db_Changed and reports only
    ''' through the log.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        'Lesen der SQL-Datenbank

        Dim verb As New SqlCeConnection("Data Source=" & DBINitail() & ";Max Database Size=4091;Persist Security Info=False;")
        Dim lesen As SqlCeCommand
        Dim updaten As SqlCeCommand
        Dim reader As SqlCeDataReader

        'Datenbank Tabellen Checken
        Try
            ' The check only logs. The method goes on with the export even when the query fails.
            log(Chr(34) & "Datenbank Check" & Chr(34))
            verb.Open()
            Dim Sql As String = "Select thetable = OBJECT_NAME(object_id), lastchanged = Modify_Date FROM sys.tables"
            lesen = New SqlCeCommand(Sql, verb)
            lesen.ExecuteNonQuery()
            log(Chr(34) & "Datenbank ok" & Chr(34))
        Catch a As Exception
            log(Chr(34) & "Fehlende Datenbank oder unbekannter Fehler" & Chr(34))
        End Try
        ' The same connection object is closed here and opened again below for the export.
        verb.Close()

        ' A second connection is needed because the reader on verb stays open while the inserts
        ' run, so the inserts go through verb2.
        Dim verb2 As New SqlCeConnection("Data Source=" & DBINitail() & ";Max Database Size=4091;Persist Security Info=False;")
        Dim Sql2 As String = String.Empty
        Dim datenanzahl As Long = 0
        Dim ordnername As String = String.Empty
        Dim path As String = String.Empty


        ' The counter starts at 1 and rises after each insert, so the closing log line shows the
        ' number of inserted rows plus one; three inserted files log 4.
        Dim datenbankanzahl As Integer = 1
        Dim pfad As String = String.Empty
        Dim neuername As String = String.Empty
        Try
            verb.Open()
            ' Emptying the table first means each run leaves only the current listing rather than
            ' adding to earlier runs.
            Sql2 = "DELETE FROM Datenbankexport"
            lesen = New SqlCeCommand(Sql2, verb)
            lesen.ExecuteNonQuery()
            Sql2 = "SELECT path FROM verz2db "
            lesen = New SqlCeCommand(Sql2, verb)
            lesen.ExecuteNonQuery()
            reader = lesen.ExecuteReader()
            verb2.Open()

            While reader.Read()
                If Not IsDBNull(reader("path")) Then
                    path = CStr(reader("path"))
                End If

                log(Chr(34) & "Durchsuche Ordner:" & Chr(34) & path)

                Try
                    ' A fresh DateiSuche is made per folder with pattern "*.*". Suche is called
                    ' with the folder and True before Dateien is enumerated.
                    Dim fbt As New DateiSuche("*.*")
                    fbt.Suche(path, True)

                    Try
                        For Each GefundeneDateien As FileInfo In fbt.Dateien()
                            pfad = GefundeneDateien.FullName.ToString()
                            ' Commas are replaced by underscores only in the stored path, while
                            ' the last write time is still read from the real path. Example:
                            ' C:\Daten\a,b.txt is stored as C:\Daten\a_b.txt.
                            If pfad.Contains(",") Then
                                neuername = pfad.Replace(",", "_")
                                Sql2 = "INSERT INTO Datenbankexport (path,changed) VALUES (@path, @changed)"
                                updaten = New SqlCeCommand(Sql2, verb2)
                                updaten.Parameters.AddWithValue("@path", neuername.ToString)
                                ' The timestamp is stored as text via CStr, so its form follows
                                ' the current culture's date format.
                                updaten.Parameters.AddWithValue("@changed", CStr(File.GetLastWriteTime(pfad)))
                                updaten.ExecuteNonQuery()
                            Else
                                Sql2 = "INSERT INTO Datenbankexport (path,changed) VALUES (@path, @changed)"
                                updaten = New SqlCeCommand(Sql2, verb2)
                                updaten.Parameters.AddWithValue("@path", pfad.ToString)
                                updaten.Parameters.AddWithValue("@changed", CStr(File.GetLastWriteTime(pfad)))
                                updaten.ExecuteNonQuery()
                            End If
                            datenbankanzahl = datenbankanzahl + 1

                            Application.DoEvents()
                        Next
                    Catch f As Exception
                        ' An error on one file ends the For Each for that folder, so its remaining
                        ' files are skipped. The outer While then continues with the next folder.
                        log(Chr(34) & "Fehler Eintrag:" & Chr(34) & datenbankanzahl & " :""" & pfad & f.Message)
                    End Try

                Catch fehler As Exception
                    log(Chr(34) & "Fehler Eintrag:" & Chr(34) & path & """:""" & pfad.ToString & """:" & fehler.Message)
                End Try
            End While

            verb2.Close()

            verb.Close()
        Catch fehler As Exception
            ' For a failure outside the per-folder handling, such as opening a connection or
            ' reading verz2db, the table is emptied again if verb is still open, so no partial
            ' export remains.
            log(Chr(34) & "Fehler Eintrag:" & Chr(34) & datenbankanzahl & " :""" & pfad & """:" & fehler.Message)
            If verb.State = System.Data.ConnectionState.Open Then
                Sql2 = "DELETE FROM Datenbankexport"
                lesen = New SqlCeCommand(Sql2, verb)
                lesen.ExecuteNonQuery()
                log(Chr(34) & "Lösche Datenbank Datei!" & Chr(34))
            End If
            verb.Close()
            verb2.Close()
        End Try

        log(datenbankanzahl & """ Datensätze erfolgreich in die Datenbank eingetragen")
    End Sub

    ''' <summary>
    ''' Starts the export when Verz2db.txt changes. RunWorkerAsync throws while the worker is busy,
    ''' and that exception is swallowed. A change arriving during a running export therefore does
    ''' not queue another run.
    ''' </summary>
    Private Sub fswverz2db_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswverz2db.Changed
        log(Chr(34) & "Verz2db.txt wurde geändert" & Chr(34))
        Try
            BackgroundWorker1.RunWorkerAsync()
        Catch X As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sums the lengths of all files under path that match searchpattern, by default in all
    ''' subfolders. Without GetIdealSize it returns the raw byte count as text, which callers turn
    ''' back into a number with CDbl. Directory.GetFiles throws on a missing path or an unreadable
    ''' subfolder, and that exception reaches the caller.
    ''' </summary>
    Public Function GetFolderSize(ByVal path As String, Optional ByVal searchpattern As String = "*.*", Optional ByVal searchoption As SearchOption = SearchOption.AllDirectories, Optional ByVal GetIdealSize As Boolean = False) As String

        'Variablen deklarieren
        Dim TotalSize As Long = 0
        Dim CurrentFile As FileInfo
        Dim CurrentFileName As String

        'Datenbestand mit benutzerdefinierten Suchmustern einlesen
        For Each CurrentFileName In Directory.GetFiles(path, searchpattern, searchoption)

            'Aktuelle Datei prüfen
            CurrentFile = New FileInfo(CurrentFileName)

            'Größe der Datei auslesen und auf TotalSize aufaddieren
            TotalSize = TotalSize + CurrentFile.Length

        Next CurrentFileName

        'Optional:
        'Größtmögliche Dateieinheit bestimmen
        'Bezeichnung anhängen
        If (GetIdealSize = True) Then
            ' Picks the largest unit the total exceeds, dividing by 1024 per step. Example:
            ' 1572864 bytes is above 1048576 but not above 1073741824, so the result is 1572864 /
            ' 1024 / 1024 = 1.5 followed by " MB". The decimal separator follows the current
            ' culture.
            Select Case TotalSize
                Case Is > 1099511627776
                    Return CStr((TotalSize / 1024 / 1024 / 1024 / 1024)) & " TB"

                Case Is > 1073741824
                    Return CStr((TotalSize / 1024 / 1024 / 1024)) & " GB"

                Case Is > 1048576
                    Return CStr((TotalSize / 1024 / 1024)) & " MB"

                Case Is > 1024
                    Return CStr((TotalSize / 1024)) & " KB"

                ' Exactly 1024 bytes matches neither "> 1024" nor "< 1024" and falls through to
                ' Case Else, giving "1024 byte".
                Case Is < 1024
                    Return CStr((TotalSize)) & " byte"

                Case Else
                    Return CStr((TotalSize)) & " byte"
            End Select
        End If

        ' The raw count as text, e.g. "1572864", which bgwordnergroesse converts back with CDbl.
        Return CStr(TotalSize)

    End Function

    ''' <summary>
    ''' Starts the folder-size check when its marker file changes. A change while bgwordnergroesse
    ''' is busy makes RunWorkerAsync throw, which is swallowed.
    ''' </summary>
    Private Sub fswordnergroesse_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswordnergroesse.Changed
        Try
            bgwordnergroesse.RunWorkerAsync()
        Catch X As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Measures the total size of all folders in verz2db, waits for it to settle and writes the
    ''' final byte count to Verzeichnisgroesse.txt. Any database or folder error in the first pass
    ''' ends the run; later passes log errors and try again.
    ''' </summary>
    Private Sub bgwordnergroesse_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwordnergroesse.DoWork
        ' Wird gestartet, wenn die Datei für die Ordnergröße geändert wird
        Dim verb As New SqlCeConnection("Data Source=" & DBINitail() & ";Max Database Size=4091;Persist Security Info=False;")
        Dim lesen As SqlCeCommand
        Dim reader As SqlCeDataReader
        Dim groesse As Double = 0
        Dim neueGroesse As Double

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If

        ' Output file for the measured total; each run overwrites it.
        Dim Path As String = applicationdatadir & "\OnlinebackupD\Verzeichnisgroesse.txt"

        'Pfade abfragen
        Try
            verb.Open()
            Dim sql As String = "SELECT * FROM verz2db"
            lesen = New SqlCeCommand(sql, verb)
            lesen.ExecuteNonQuery()

            reader = lesen.ExecuteReader

            While reader.Read
                ' Each row's path is measured over all subfolders. A null path or an unreadable
                ' folder throws here and ends the whole worker through the Catch.
                neueGroesse = CDbl(GetFolderSize(CStr(reader("path")), "*.*", SearchOption.AllDirectories, False))
                groesse = groesse + neueGroesse
            End While
            reader.Close()
            verb.Close()
        Catch f As Exception
            log("Fehler beim SQL bauen der Datenbankverbindung" & f.Message)
            Exit Sub
        End Try
        Dim groesse2 As Double = groesse

        log(Chr(34) & "Ordnergröße of Verz2DB gelesen: " & Chr(34) & groesse)
        ' Waits five seconds after the first measurement before comparing, so files still being
        ' written into the folders can show up.
        System.Threading.Thread.Sleep(5000)
        ' Compares the current total with verzgroesse. The body stores the freshly measured total
        ' in verzgroesse, so a pass that completes without error makes the two equal and ends the
        ' loop. Example: first measurement 500 and verzgroesse 0 from startup, so one pass runs;
        ' it measures 520, stores 520, sleeps ten seconds and exits. If the first measurement
        ' already equals the previous run's value, no pass runs.
        While CDbl(groesse.ToString) <> verzgroesse
            'Ordnergrößen abfragen
            Try
                ' Reset before summing again. If this pass fails partway, groesse holds only the
                ' sum up to the failing row while verzgroesse keeps its old value, and the loop
                ' checks again after ten seconds.
                groesse = 0
                verb.Open()
                Dim sql As String = "SELECT * FROM verz2db"
                lesen = New SqlCeCommand(sql, verb)
                lesen.ExecuteNonQuery()

                reader = lesen.ExecuteReader

                While reader.Read
                    neueGroesse = CDbl(GetFolderSize(CStr(reader("path")), "*.*", SearchOption.AllDirectories, False))
                    groesse = groesse + neueGroesse
                End While
                reader.Close()
                verb.Close()
                ' Storing the total here is what lets the next loop check end the waiting.
                verzgroesse = CDbl(CStr(groesse))
            Catch f As Exception
                log("Fehler beim SQL Abfragen der Ordnergrößen" & f.Message)
            Finally
                verb.Close()
            End Try
            Application.DoEvents()
            System.Threading.Thread.Sleep(10000)
        End While

        log(Chr(34) & "Ordnergröße Verzeichnis 2 Neu tiefer gelesen: " & groesse)
        'datei schreiben
        Try
            ' Writes the final total as a single line, replacing any earlier value.
            Dim sw As StreamWriter = New StreamWriter(Path, False)
            sw.WriteLine(groesse)
            sw.Close()
        Catch A As Exception
            log("Fehler beim Schreiben der Datei:" & A.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same export as BackgroundWorker1_DoWork, but into Datenbankexport2 and with an
    ''' INFORMATION_SCHEMA.TABLES query as the check. It also takes its folder list from verz2db. It
    ''' is started by fswverz2db2_Changed.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        log(Chr(34) & "Start BackgroundWorker2" & Chr(34))
        'Lesen der SQL-Datenbank

        Dim verb As New SqlCeConnection("Data Source=" & DBINitail() & ";Max Database Size=4091;Persist Security Info=False;")
        Dim lesen As SqlCeCommand
        Dim updaten As SqlCeCommand
        Dim reader As SqlCeDataReader

        'Datenbank Tabellen Checken
        Try
            log(Chr(34) & "Datenbank Check" & Chr(34))
            verb.Open()
            Dim Sql As String = "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES"
            lesen = New SqlCeCommand(Sql, verb)
            lesen.ExecuteNonQuery()
            log(Chr(34) & "Datenbank ok" & Chr(34))
        Catch a As Exception
            log(Chr(34) & "Fehlende Datenbank oder unbekannter Fehler" & Chr(34))
        End Try
        verb.Close()

        Dim verb2 As New SqlCeConnection("Data Source=" & DBINitail() & ";Max Database Size=4091;Persist Security Info=False;")
        Dim Sql2 As String = String.Empty
        Dim datenanzahl As Long = 0
        Dim ordnername As String = String.Empty
        Dim path As String = String.Empty


        Dim datenbankanzahl As Integer = 1
        Dim pfad As String = String.Empty
        Dim neuername As String = String.Empty
        Try
            verb.Open()
            ' Emptied first, so the table reflects only this run.
            Sql2 = "DELETE FROM Datenbankexport2"
            lesen = New SqlCeCommand(Sql2, verb)
            lesen.ExecuteNonQuery()
            Sql2 = "SELECT path FROM verz2db "
            lesen = New SqlCeCommand(Sql2, verb)
            lesen.ExecuteNonQuery()
            reader = lesen.ExecuteReader()
            verb2.Open()

            While reader.Read()
                If Not IsDBNull(reader("path")) Then
                    path = CStr(reader("path"))
                End If

                log(Chr(34) & "Durchsuche Ordner:" & Chr(34) & path)

                Try
                    Dim fbt As New DateiSuche("*.*")
                    fbt.Suche(path, True)

                    Try
                        For Each GefundeneDateien As FileInfo In fbt.Dateien()
                            pfad = GefundeneDateien.FullName.ToString()
                            If pfad.Contains(",") Then
                                neuername = pfad.Replace(",", "_")
                                Sql2 = "INSERT INTO Datenbankexport2 (path,changed) VALUES (@path, @changed)"
                                updaten = New SqlCeCommand(Sql2, verb2)
                                updaten.Parameters.AddWithValue("@path", neuername.ToString)
                                updaten.Parameters.AddWithValue("@changed", CStr(File.GetLastWriteTime(pfad)))
                                updaten.ExecuteNonQuery()
                            Else
                                Sql2 = "INSERT INTO Datenbankexport2 (path,changed) VALUES (@path, @changed)"
                                updaten = New SqlCeCommand(Sql2, verb2)
                                updaten.Parameters.AddWithValue("@path", pfad.ToString)
                                updaten.Parameters.AddWithValue("@changed", CStr(File.GetLastWriteTime(pfad)))
                                updaten.ExecuteNonQuery()
                            End If
                            datenbankanzahl = datenbankanzahl + 1

                            Application.DoEvents()
                        Next
                    Catch f As Exception
                        log(Chr(34) & "Fehler Eintrag:" & Chr(34) & datenbankanzahl & " :""" & pfad & f.Message)
                    End Try

                Catch fehler As Exception
                    log(Chr(34) & "Fehler Ordner:" & Chr(34) & path & """:""" & pfad.ToString & """: " & fehler.Message)
                End Try
            End While

            verb2.Close()

            verb.Close()
        Catch fehler As Exception
            log(Chr(34) & "Fehler Eintrag:" & Chr(34) & datenbankanzahl & " :""" & pfad & """:" & fehler.Message)
            ' On failure, the partial content of Datenbankexport2 is deleted while the connection
            ' is still open.
            If verb.State = System.Data.ConnectionState.Open Then
                Sql2 = "DELETE FROM Datenbankexport2"
                lesen = New SqlCeCommand(Sql2, verb)
                lesen.ExecuteNonQuery()
                log(Chr(34) & "Lösche Datenbank Datei!" & Chr(34))
            End If
            verb.Close()
            verb2.Close()
        End Try
        log(datenbankanzahl & """ Datensätze erfolgreich in die Datenbank 2 eingetragen")
    End Sub

    ''' <summary>
    ''' Starts BackgroundWorker2. A change arriving while it is busy is dropped, because the
    ''' exception from RunWorkerAsync is swallowed.
    ''' </summary>
    Private Sub fswverz2db2_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswverz2db2.Changed
        Try
            BackgroundWorker2.RunWorkerAsync()
        Catch X As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Job handler for fswCloudMe.txt and errfswCloudMe.txt, with the same flow as the dropbox job
    ''' and the "cloudme" lookup in sqlabfrage. Form1_Load does not create these two files, so if
    ''' the control file is missing the read loop keeps retrying every 5 ms until it appears.
    ''' </summary>
    Private Sub fswcloudme_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswcloudme.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswCloudMe.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswCloudMe.txt"
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                log(A.Message)
                Thread.Sleep(5)
                Continue While
            End Try
            Exit While
        End While


        If saveCopy(SIcherungsquell) Then
            Try
                log(Chr(34) & "Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString)
                File.Copy(SIcherungsquell, SIcherungsziel, True)

                log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
            Catch X As Exception
                log("Fehler beim Kopieren:" & Chr(34) & X.Message)
            End Try
        Else
            If versuch >= 1 Then
                versuch = 0
            Else
                versuch = versuch + 1
                log(Chr(34) & "Datei konnte nicht kopiert werden erfordert VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                log(Chr(34) & "warte 1 Sekunde auf Freigabe" & Chr(34))
                Thread.Sleep(1000)
                Dim SicD As String = sqlabfrage(SIcherungsquell, "cloudme")

                If SicD <> String.Empty Then
                    log(SIcherungsquell & " bekommt den neuen Pfad: " & SicD)
                    SIcherungsquell = SicD
                Else
                    log(SIcherungsquell & " kein neuerer Pfad gefunden, führe normale Sicherung durch")
                End If
                sicherhol(SIcherungsquell, SIcherungsziel)

                Try
                    Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                    sw.WriteLine(Chr(34) & "Error" & Chr(34))
                    sw.Close()
                Catch A As Exception
                    log("Fehler beim Schreiben der ErrorDatei:" & A.Message)
                End Try
            End If

        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Job handler for fswTOnline.txt and errfswTOnline.txt. Its snapshot fallback looks the source
    ''' up in table verz2db. Form1_Load does not create these files, so the read loop waits until
    ''' the control file exists.
    ''' </summary>
    Private Sub fswtonline_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswtonline.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswTOnline.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswTOnline.txt"
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                log(A.Message)
                Thread.Sleep(5)
                Continue While
            End Try
            Exit While
        End While


        If saveCopy(SIcherungsquell) Then
            Try
                log(Chr(34) & "Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString)
                File.Copy(SIcherungsquell, SIcherungsziel, True)

                log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
            Catch X As Exception
                log("Fehler beim Kopieren:" & Chr(34) & X.Message)
            End Try
        Else
            If versuch >= 1 Then
                versuch = 0
            Else
                versuch = versuch + 1
                log(Chr(34) & "Datei konnte nicht kopiert werden erfordert VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                log(Chr(34) & "warte 1 Sekunde auf Freigabe" & Chr(34))
                Thread.Sleep(1000)
                Dim SicD As String = sqlabfrage(SIcherungsquell, "verz2db")
                If SicD <> String.Empty Then
                    log(SIcherungsquell & " bekommt den neuen Pfad: " & SicD)
                    SIcherungsquell = SicD
                Else
                    log(SIcherungsquell & " kein neuerer Pfad gefunden, führe normale Sicherung durch")
                End If
                sicherhol(SIcherungsquell, SIcherungsziel)

                Try
                    Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                    sw.WriteLine(Chr(34) & "Error" & Chr(34))
                    sw.Close()
                Catch A As Exception
                    log("Fehler beim Schreiben der ErrorDatei:" & A.Message)
                End Try
            End If

        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Job handler for fswStrato.txt and errfswStrato.txt. Its snapshot fallback looks the source
    ''' up in table verz2db2. Like the other later jobs, its control file is not created at startup.
    ''' </summary>
    Private Sub fswstrato_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswstrato.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswStrato.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswStrato.txt"
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                log(A.Message)
                Thread.Sleep(5)
                Continue While
            End Try
            Exit While
        End While


        If saveCopy(SIcherungsquell) Then
            Try
                log(Chr(34) & "Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString)
                File.Copy(SIcherungsquell, SIcherungsziel, True)

                log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
            Catch X As Exception
                log("Fehler beim Kopieren:" & Chr(34) & X.Message)
            End Try
        Else
            If versuch >= 1 Then
                versuch = 0
            Else
                versuch = versuch + 1
                log(Chr(34) & "Datei konnte nicht kopiert werden erfordert VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                log(Chr(34) & "warte 1 Sekunde auf Freigabe" & Chr(34))
                Thread.Sleep(1000)
                Dim SicD As String = sqlabfrage(SIcherungsquell, "verz2db2")
                If SicD <> String.Empty Then
                    log(SIcherungsquell & " bekommt den neuen Pfad: " & SicD)
                    SIcherungsquell = SicD
                Else
                    log(SIcherungsquell & " kein neuerer Pfad gefunden, führe normale Sicherung durch")
                End If
                sicherhol(SIcherungsquell, SIcherungsziel)

                Try
                    Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                    sw.WriteLine(Chr(34) & "Error" & Chr(34))
                    sw.Close()
                Catch A As Exception
                    log("Fehler beim Schreiben der ErrorDatei:" & A.Message)
                End Try
            End If

        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Job handler for fswEuro.txt and errfswEuro.txt, with the same probe, toggle, lookup and
    ''' snapshot flow as the dropbox job.
    ''' </summary>
    Private Sub fsweunde_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fsweunde.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswEuro.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswEuro.txt"
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                log(A.Message)
                Thread.Sleep(5)
                Continue While
            End Try
            Exit While
        End While


        If saveCopy(SIcherungsquell) Then
            Try
                log(Chr(34) & "Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString)
                File.Copy(SIcherungsquell, SIcherungsziel, True)

                log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
            Catch X As Exception
                log("Fehler beim Kopieren:" & Chr(34) & X.Message)
            End Try
        Else
            If versuch >= 1 Then
                versuch = 0
            Else
                versuch = versuch + 1
                log(Chr(34) & "Datei konnte nicht kopiert werden erfordert VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                log(Chr(34) & "warte 1 Sekunde auf Freigabe" & Chr(34))
                Thread.Sleep(1000)
                ' "euro" is not one of the Art values sqlabfrage recognises, so this lookup
                ' returns an empty string and the original source is used.
                Dim SicD As String = sqlabfrage(SIcherungsquell, "euro")
                If SicD <> String.Empty Then
                    log(SIcherungsquell & " bekommt den neuen Pfad: " & SicD)
                    SIcherungsquell = SicD
                Else
                    log(SIcherungsquell & " kein neuerer Pfad gefunden, führe normale Sicherung durch")
                End If
                sicherhol(SIcherungsquell, SIcherungsziel)

                Try
                    Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                    sw.WriteLine(Chr(34) & "Error" & Chr(34))
                    sw.Close()
                Catch A As Exception
                    log("Fehler beim Schreiben der ErrorDatei:" & A.Message)
                End Try
            End If

        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Job handler for fswVerschiedene1.txt and errfswVerschiedene1.txt, with the same flow as the
    ''' dropbox job.
    ''' </summary>
    Private Sub fswverschiedene1_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswverschiedene1.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswVerschiedene1.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswVerschiedene1.txt"
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                log(A.Message)
                Thread.Sleep(5)
                Continue While
            End Try
            Exit While
        End While


        If saveCopy(SIcherungsquell) Then
            Try
                log(Chr(34) & "Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString)
                File.Copy(SIcherungsquell, SIcherungsziel, True)

                log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
            Catch X As Exception
                log("Fehler beim Kopieren:" & Chr(34) & X.Message)
            End Try
        Else
            If versuch >= 1 Then
                versuch = 0
            Else
                versuch = versuch + 1
                log(Chr(34) & "Datei konnte nicht kopiert werden erfordert VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                log(Chr(34) & "warte 1 Sekunde auf Freigabe" & Chr(34))
                Thread.Sleep(1000)
                ' "verschiedene1" is not among the Art values sqlabfrage handles, so the result is
                ' empty and the snapshot copy uses the original source.
                Dim SicD As String = sqlabfrage(SIcherungsquell, "verschiedene1")
                If SicD <> String.Empty Then
                    log(SIcherungsquell & " bekommt den neuen Pfad: " & SicD)
                    SIcherungsquell = SicD
                Else
                    log(SIcherungsquell & " kein neuerer Pfad gefunden, führe normale Sicherung durch")
                End If
                sicherhol(SIcherungsquell, SIcherungsziel)

                Try
                    Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                    sw.WriteLine(Chr(34) & "Error" & Chr(34))
                    sw.Close()
                Catch A As Exception
                    log("Fehler beim Schreiben der ErrorDatei:" & A.Message)
                End Try
            End If

        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Job handler for fswVerschiedene2.txt and errfswVerschiedene2.txt, with the same flow as the
    ''' dropbox job.
    ''' </summary>
    Private Sub fswverschiedene2_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswverschiedene2.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswVerschiedene2.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswVerschiedene2.txt"
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                log(A.Message)
                Thread.Sleep(5)
                Continue While
            End Try
            Exit While
        End While


        If saveCopy(SIcherungsquell) Then
            Try
                log(Chr(34) & "Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString)
                File.Copy(SIcherungsquell, SIcherungsziel, True)

                log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
            Catch X As Exception
                log("Fehler beim Kopieren:" & Chr(34) & X.Message)
            End Try
        Else
            If versuch >= 1 Then
                versuch = 0
            Else
                versuch = versuch + 1
                log(Chr(34) & "Datei konnte nicht kopiert werden erfordert VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                log(Chr(34) & "warte 1 Sekunde auf Freigabe" & Chr(34))
                Thread.Sleep(1000)
                ' "verschiedene2" is not among the Art values sqlabfrage handles, so the original
                ' source is kept.
                Dim SicD As String = sqlabfrage(SIcherungsquell, "verschiedene2")
                If SicD <> String.Empty Then
                    log(SIcherungsquell & " bekommt den neuen Pfad: " & SicD)
                    SIcherungsquell = SicD
                Else
                    log(SIcherungsquell & " kein neuerer Pfad gefunden, führe normale Sicherung durch")
                End If
                sicherhol(SIcherungsquell, SIcherungsziel)

                Try
                    Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                    sw.WriteLine(Chr(34) & "Error" & Chr(34))
                    sw.Close()
                Catch A As Exception
                    log("Fehler beim Schreiben der ErrorDatei:" & A.Message)
                End Try
            End If

        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Job handler for fswEigene.txt and errfswEigene.txt, with the same flow as the dropbox job.
    ''' </summary>
    Private Sub fsweigener_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fsweigener.Changed
        Dim SIcherungsquell As String = String.Empty
        Dim SIcherungsziel As String = String.Empty

        Dim applicationdatadir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        If Not applicationdatadir.EndsWith("\") Then
            applicationdatadir = applicationdatadir & "\"
        End If
        Dim Datenpfad As String = applicationdatadir & "\OnlinebackupD\fswEigene.txt"
        Dim Datenpfad2 As String = applicationdatadir & "\OnlinebackupD\errfswEigene.txt"
        While True
            Try
                Dim sr As StreamReader = New StreamReader(Datenpfad)
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                Dim Zeilen As String() = Split(line, Chr(34))


                SIcherungsquell = Zeilen(0)
                SIcherungsziel = Zeilen(1)


                log(Datenpfad & """ erfolgreich gelesen")
            Catch A As Exception
                log(A.Message)
                Thread.Sleep(5)
                Continue While
            End Try
            Exit While
        End While


        If saveCopy(SIcherungsquell) Then
            Try
                log(Chr(34) & "Kopiere Datei:" & Chr(34) & SIcherungsquell.ToString)
                File.Copy(SIcherungsquell, SIcherungsziel, True)

                log(Chr(34) & "Kopieren erfolgreich" & Chr(34))
            Catch X As Exception
                log("Fehler beim Kopieren:" & Chr(34) & X.Message)
            End Try
        Else
            If versuch >= 1 Then
                versuch = 0
            Else
                versuch = versuch + 1
                log(Chr(34) & "Datei konnte nicht kopiert werden erfordert VSS Backup:" & Chr(34) & SIcherungsquell.ToString & """ nach " & SIcherungsziel.ToString)
                log(Chr(34) & "warte 1 Sekunde auf Freigabe" & Chr(34))
                Thread.Sleep(1000)
                ' "Eigenes" is not among the Art values sqlabfrage handles, so the lookup yields
                ' an empty string and the original source is kept.
                Dim SicD As String = sqlabfrage(SIcherungsquell, "Eigenes")
                If SicD <> String.Empty Then
                    log(SIcherungsquell & " bekommt den neuen Pfad: " & SicD)
                    SIcherungsquell = SicD
                Else
                    log(SIcherungsquell & " kein neuerer Pfad gefunden, führe normale Sicherung durch")
                End If
                ' The snapshot copy only acts if the source exists. The error marker below is
                ' written either way.
                sicherhol(SIcherungsquell, SIcherungsziel)

                Try
                    Dim sw As StreamWriter = New StreamWriter(Datenpfad2, False)
                    sw.WriteLine(Chr(34) & "Error" & Chr(34))
                    sw.Close()
                Catch A As Exception
                    log("Fehler beim Schreiben der ErrorDatei:" & A.Message)
                End Try
            End If

        End If
        Application.DoEvents()
    End Sub
End Class
