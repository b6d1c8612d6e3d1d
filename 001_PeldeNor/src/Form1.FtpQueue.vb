' Backs up every entry listed in the ordner2backup table to an FTP server from the form's
' background worker, using settings stored in a SQL Server Compact file named backupconfig.un1
' beside datenbankpfad. Before the loop, three settings tables are read in a fixed order. The
' per-row loop then holds one reader open on con, so it writes status changes through con2 and
' counts rows through connection. For each row, a copy may be zipped with DotNetZip and passed
' through FileEncryptor, then uploaded with the Starksoft FtpClient, which opens a new session for
' each row. Temporary copies under zipordner and uploadordner are deleted after each row, on
' cancel and on upload failure.
Imports System.Threading
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.SqlServerCe
Imports ProgressControls
Imports Ionic.Zip

Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DoWork handler of _ftpWorker. It runs on a worker thread, so all window updates go
    ''' through Invoke. It reads the settings from three tables, then walks the ordner2backup
    ''' rows. The lastupdate value of each row chooses the action: upload, delete or rename.
    ''' </summary>
    Private Sub RunBackupWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _ftpWorker.DoWork

        Thread.Sleep(257)

        ' The work goes ahead only when the checkbox is ticked and the button text equals
        ' backupstart; in any other state the worker asks to be cancelled and the method ends
        ' without touching the UI.
        If cbxInitialisiere.Checked = True And backu.Text = backupstart Then
        Else
            _ftpWorker.CancelAsync()
            ' Whether the method leaves here or through the jump, it skips every UI reset at the
            ' end, because the ganz_ende label sits just before End Sub.
            If _ftpWorker.CancellationPending() Then
                Exit Sub
            End If
            GoTo ganz_ende
        End If

        Invoke(New UiCallback(AddressOf cancelok), New Object() {""})
        Invoke(New UiCallback(AddressOf ShowBannerFun), New Object() {String.Empty})

        ' The three connections point at the same file. con is reused one query at a time for the
        ' settings, and then holds the ordner2backup reader for the whole loop. Status writes
        ' inside the loop therefore go through con2, and the row count goes through connection.
        Dim con As New SqlCeConnection("Data Source=" & Path.GetDirectoryName(datenbankpfad) & "\backupconfig.un1")
        Dim con2 As New SqlCeConnection("Data Source=" & Path.GetDirectoryName(datenbankpfad) & "\backupconfig.un1")
        Dim connection As New SqlCeConnection("Data Source=" & Path.GetDirectoryName(datenbankpfad) & "\backupconfig.un1")

        Dim lokaleinstalldir As String

        ' A trailing backslash is enforced so that plain concatenation gives valid paths, e.g. a
        ' folder "C:\App" becomes "C:\App\" and the zip folder "C:\App\zipordner\".
        lokaleinstalldir = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        If lokaleinstalldir.EndsWith("\") = False Then
            lokaleinstalldir = lokaleinstalldir & "\"
        End If
        Dim zielpfadlokal As String = lokaleinstalldir & "zipordner\"

        Dim tempquellpfad As String = String.Empty
        ' The four flags from useincrementalbackup to withsmartback are used below only to choose
        ' FileEncryptor modes when encryption is on; each flag that is set adds one EncryptFile
        ' call.
        Dim useincrementalbackup As Boolean = False
        Dim withzipcheck As Boolean = False
        Dim zippasscheck As Boolean = False
        Dim withsmartback As Boolean = False
        ' versionbuffer is passed as the third argument to every EncryptFile call.
        Dim versionbuffer As String = String.Empty
        Dim useencryption As Boolean = False
        Dim zipordnerpfad As String = String.Empty
        Dim firstsource As String = String.Empty
        Dim secondsource As String = String.Empty

        Application.DoEvents()

        Dim zipmode As Boolean = False
        Try
            con.Open()
            Dim sql As String = "SELECT * FROM programmsettings where bigid = 0"
            Dim com As New SqlCeCommand(sql, con)

            com.ExecuteNonQuery()
            Dim r As SqlCeDataReader
            r = com.ExecuteReader()
            ' If no row has bigid 0, the defaults declared above stay in force; if several rows
            ' match, the values of the last row read win, column by column.
            While r.Read()
                If Not (IsDBNull(r("encryption"))) Then useencryption = r("encryption")
                If Not (IsDBNull(r(StringResolver.ResolveString(-896927987)))) Then versionbuffer = r(StringResolver.ResolveString(-896927987))
                If Not (IsDBNull(r("incrementalcheck"))) Then useincrementalbackup = r("incrementalcheck")
                If Not (IsDBNull(r("withzip"))) Then withzipcheck = r("withzip")
                If Not (IsDBNull(r("zippasscheck"))) Then zippasscheck = r("zippasscheck")
                If Not (IsDBNull(r("smartback"))) Then withsmartback = r("smartback")
                If Not (IsDBNull(r("zipoption"))) Then zipmode = r("zipoption")
            End While
            r.Close()
            con.Close()
        Catch ex As Exception
            ' On error a message is shown and the job stops instead of using default settings.
            MsgBox(ex.Message)
            con.Close()
            Invoke(New UiCallback(AddressOf cancelok), New Object() {backupstart})
            Invoke(New UiCallback(AddressOf hidebanner), New Object() {String.Empty})
            Exit Sub
        End Try
        Application.DoEvents()
        Dim BuffFTPAdress As String = String.Empty
        Dim Benutzername As String = String.Empty
        Dim ftppublic As String = String.Empty
        Dim Kennwort As String = String.Empty
        ' 21 is kept when the port column is null or no onlineconnection row exists.
        Dim newport As Integer = 21
        Dim Protokoll As String = String.Empty
        Dim ftpmode As String = String.Empty

        Dim zaehler As Int32 = 0

        ' Unlike the settings block, a failure here only shows a message and the job continues, so
        ' the FTP client later gets whatever values were read before the error, or the empty
        ' defaults.
        Try
            con.Open()
            Dim sql As String = "SELECT * FROM onlineconnection where bigid = 0"
            Dim com As New SqlCeCommand(sql, con)

            com.ExecuteNonQuery()
            Dim r As SqlCeDataReader
            r = com.ExecuteReader()
            While r.Read()
                If Not (IsDBNull(r("onlinekonto"))) Then BuffFTPAdress = r("onlinekonto")
                If Not (IsDBNull(r("onlinename"))) Then Benutzername = r("onlinename")
                If Not (IsDBNull(r(StringResolver.ResolveString(-896927987)))) Then Kennwort = r(StringResolver.ResolveString(-896927987))
                If Not (IsDBNull(r("port"))) Then newport = r("port")
                If Not (IsDBNull(r("rurlpath"))) Then ftppublic = r("rurlpath")
                If Not (IsDBNull(r("ftpmode"))) Then ftpmode = r("ftpmode")
            End While
            r.Close()
            con.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' The current time is turned into text with the culture's format. Every ":" becomes "."
        ' and every " " becomes "-", and the result is wrapped in the resolved separator, so it
        ' can become one folder level at the front of each upload path.
        Dim datum As String = Now
        datum = datum.Replace(":", ".")
        datum = StringResolver.ResolveString(-896958003) & datum.Replace(" ", "-") & StringResolver.ResolveString(-896958003)

        ' smartback from einzelneinstellungen is separate from withsmartback in programmsettings.
        ' When smartback is False, the timestamp level is dropped and the FTP error messages
        ' further down are shown; when it is True they are suppressed.
        Dim smartback As Boolean = False
        ' This block has no Try, so an exception here leaves DoWork, and the BackgroundWorker
        ' passes it on to RunWorkerCompleted.
        con.Open()
        Dim sql2 As String = "SELECT * FROM einzelneinstellungen where bigid = 0"
        Dim com2 As New SqlCeCommand(sql2, con)
        com2.ExecuteNonQuery()
        Dim r2 As SqlCeDataReader
        r2 = com2.ExecuteReader()
        While r2.Read()
            If Not (IsDBNull(r2("smartbackcheck"))) Then smartback = r2("smartbackcheck")
        End While
        If smartback = False Then datum = String.Empty
        con.Close()
        Dim zielpfad As String = String.Empty

        Dim dock As Long = 0
        Dim quellpfad As String = String.Empty
        Dim alterpfad As String = String.Empty
        Dim lastchangedate As String = String.Empty
        Dim ordner2löschen As String = String.Empty
        Dim alterordner As String = String.Empty
        Dim ordnerbuffer As String = String.Empty

        Dim zaehlerdateien As Int32 = 0
        Dim anzahltrenner As Int32 = 0
        Try

            ' Sorting by quellpfad puts a folder entry before entries inside it, because a path
            ' sorts before any longer path that starts with it.
            con.Open()
            Dim sql3 As String = "SELECT * FROM ordner2backup where bigid = 0 order by quellpfad"
            Dim com3 As New SqlCeCommand(sql3, con)
            com3.ExecuteNonQuery()
            Dim r3 As SqlCeDataReader
            r3 = com3.ExecuteReader()

            'BackupANZAHL sql
            connection.Open()
            ' The total row count is sent to aceptupdate for the progress display; aceptinit then
            ' gets backupstart once and the zero-based counter for each row.
            Dim sqlanzahl As String = "SELECT COUNT(*) FROM ordner2backup where bigid = 0"
            Dim comanzhal As New SqlCeCommand(sqlanzahl, connection)
            comanzhal.ExecuteNonQuery()

            zaehlerdateien = comanzhal.ExecuteScalar
            connection.Close()
            Invoke(New UiCallback(AddressOf aceptupdate), New Object() {zaehlerdateien.ToString})
            Invoke(New UiCallback(AddressOf aceptinit), New Object() {backupstart})

            While r3.Read()
                ' The variables live outside the loop, so a null column keeps the previous row's
                ' value; a row with a null quellpfad reuses the last path.
                If Not (IsDBNull(r3("bigid"))) Then dock = r3("bigid")
                If Not (IsDBNull(r3("quellpfad"))) Then quellpfad = r3("quellpfad") : tempquellpfad = r3("quellpfad")
                If Not (IsDBNull(r3(StringResolver.ResolveString(-896932993)))) Then alterpfad = r3(StringResolver.ResolveString(-896932993))
                If Not (IsDBNull(r3("lastupdate"))) Then lastchangedate = r3("lastupdate")

                If tempquellpfad <> String.Empty Then
                    Invoke(New UiCallback(AddressOf showcurrentfile), New Object() {tempquellpfad})
                End If

                Dim tempquellpfad2 As String = String.Empty
                tempquellpfad2 = tempquellpfad

                ' tempquellpfad2 is the key used in the UPDATE statements, while tempquellpfad
                ' stays unchanged for display and for File.GetLastWriteTime; e.g. "C$\data\a.txt"
                ' becomes "C:\data\a.txt".
                If tempquellpfad.Contains("$") = True Then
                    tempquellpfad2 = tempquellpfad.Replace("$", ":")
                End If

                Application.DoEvents()
                Try
                    ' The counter is reported before it is incremented, so the first row shows 0.
                    ' A failed Invoke is ignored so progress problems cannot stop the backup.
                    Invoke(New UiCallback(AddressOf aceptinit), New Object() {zaehler.ToString})
                Catch ex As Exception
                End Try
                zaehler = zaehler + 1

                ' The upload, delete and rename checks are separate If blocks rather than ElseIf.
                ' A row whose lastupdate matches none of them gets only the per-row cleanup and
                ' the cancel check.
                If lastchangedate = StringResolver.ResolveString(-896958474) Or lastchangedate = StringResolver.ResolveString(-896958472) Then
                    zipordnerpfad = quellpfad
                    firstsource = lokaleinstalldir & "zipordner\" & Path.GetFileName(zipordnerpfad)
                    secondsource = lokaleinstalldir & "uploadordner\" & Path.GetFileName(zipordnerpfad)

                    If Directory.Exists(lokaleinstalldir & "zipordner\") = False Then
                        Directory.CreateDirectory(lokaleinstalldir & "zipordner\")
                    End If

                    If Directory.Exists(lokaleinstalldir & "uploadordner\") = False Then
                        Directory.CreateDirectory(lokaleinstalldir & "uploadordner\")
                    End If

                    Application.DoEvents()

                    ' When PathAccessible returns True, the zip and encryption steps read the
                    ' source directly. Otherwise the code waits on ReadCounter and exchanges paths
                    ' through two .akc files, then works on the copy in uploadordner.
                    If PathAccessible(zipordnerpfad) = True Then
                        If zipmode = True Then
                            ' The zip holds the source file and is saved as firstsource plus
                            ' ".zip". zipordnerpfad then points at that zip, so encryption reads
                            ' the zip, and firstsource gets the same resolved suffix that the
                            ' other branch appends after zipping.
                            Using zip As ZipFile = New ZipFile
                                zip.AddFile(zipordnerpfad)
                                zip.Save(firstsource & ".zip")
                            End Using
                            zipordnerpfad = firstsource & ".zip"
                            firstsource = firstsource & StringResolver.ResolveString(-896957476)

                        End If

                        Application.DoEvents()

                        ' Every enabled mode calls EncryptFile with the same input and output
                        ' paths, so with several flags set the calls target the same output file
                        ' in the order shown. With encryption on but no flag set, no call runs and
                        ' firstsource keeps the name set above.
                        If useencryption = True Then

                            Dim converter As New FileEncryptor

                            If useincrementalbackup = True Then
                                converter.EncryptFile(zipordnerpfad, firstsource, versionbuffer, FileEncryptor.EncryptionMode.RijndaelManaged, 4096)
                            End If

                            If withzipcheck = True Then
                                converter.EncryptFile(zipordnerpfad, firstsource, versionbuffer, FileEncryptor.EncryptionMode.TripleDEStwofish, 4096)
                            End If

                            If zippasscheck = True Then
                                converter.EncryptFile(zipordnerpfad, firstsource, versionbuffer, FileEncryptor.EncryptionMode.TripleDEStwofishAES, 4096)
                            End If

                            If withsmartback = True Then
                                converter.EncryptFile(zipordnerpfad, firstsource, versionbuffer, FileEncryptor.EncryptionMode.TripleDEStwofishrijndael, 4096)
                            End If

                            Application.DoEvents()
                            Application.DoEvents()
                        Else
                            If zipmode = True Then
                                Try
                                    Rename(zipordnerpfad, zipordnerpfad & ".zip")
                                Catch ex As Exception
                                End Try
                            Else
                                ' Without zip or encryption, the upload reads the original file.
                                ' Later deletes of firstsource run only when encryption or zip
                                ' mode is on, so the original is never removed.
                                firstsource = zipordnerpfad
                            End If
                        End If
                    Else
                        ' While ReadCounter returns 1, the row is held. There is one longer first
                        ' pause, then the value is polled every few seconds with no upper limit on
                        ' the wait.
                        If ReadCounter() = 1 Then
                            Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {"wird erstellt"})
                            Thread.Sleep(6259)

                            Do While ReadCounter() = 1
                                Thread.Sleep(2337)
                            Loop
                        End If
                        ' LogToDatabase is called with an empty string and then with backupstart,
                        ' and the status label turns blue and then black again, bracketing the
                        ' part that waits on the .akc files.
                        LogToDatabase("")
                        Invoke(New MethodInvoker(Sub() LblStatus.ForeColor = Color.Blue))
                        ' In this branch zipordnerpfad still equals the row's source path. The
                        ' hand-off files are written only when that path exists as a file.
                        If File.Exists(zipordnerpfad) = True Then

                            Dim appdatapfad As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                            If appdatapfad.EndsWith("\") = False Then
                                appdatapfad = appdatapfad & "\"
                            End If

                            Dim infopath As String = appdatapfad & "information.akc"

                            ' information.akc is overwritten with two lines: the source path first
                            ' and the target copy in uploadordner second.
                            Dim objWriter As New System.IO.StreamWriter(infopath, False)
                            objWriter.WriteLine(zipordnerpfad)
                            objWriter.WriteLine(secondsource)
                            objWriter.Close()

                            Dim infopath2 As String = appdatapfad & "infoissues.akc"
                            Dim tempreader As String = " "

                            Try
                                ' tempreader starts as " " so the loop runs at least once. It
                                ' keeps re-reading infoissues.akc every second until the file's
                                ' first line is empty. For example, content "x" plus a newline
                                ' keeps waiting, while an empty file or a lone newline ends the
                                ' wait.
                                While tempreader <> ""

                                    Dim reader As StreamReader = New StreamReader(infopath2)

                                    Dim teststr As String = reader.ReadToEnd()
                                    Dim result As String()

                                    result = Split(teststr, Environment.NewLine)

                                    tempreader = result(0)

                                    reader.Close()

                                    Application.DoEvents()
                                    Thread.Sleep(1000)

                                End While
                            Catch ex As Exception
                                ' A missing or locked infoissues.akc raises an exception from
                                ' StreamReader; it is shown and the row continues without waiting.
                                MsgBox(ex.Message)
                            End Try

                            Application.DoEvents()
                            ' Writing " " back re-arms the file, so the next row's wait blocks
                            ' again until the first line is emptied once more.
                            objWriter = New System.IO.StreamWriter(infopath2, False)
                            objWriter.WriteLine(" ")
                            objWriter.Close()

                        End If

                        Invoke(New MethodInvoker(Sub() LblStatus.ForeColor = Color.Black))
                        LogToDatabase(backupstart)

                        ' The copy is wrapped in a zip whose entry name is the original quellpfad.
                        ' The unzipped copy is deleted, and both names take the resolved suffix so
                        ' that encryption and upload use the zip.
                        If zipmode = True Then
                            Using zip As ZipFile = New ZipFile
                                zip.AddFile(secondsource).FileName = quellpfad

                                zip.Save(secondsource & StringResolver.ResolveString(-896957476))
                            End Using

                            Try
                                File.Delete(secondsource)
                            Catch ex As Exception
                            End Try

                            firstsource = firstsource & StringResolver.ResolveString(-896957476)
                            secondsource = secondsource & StringResolver.ResolveString(-896957476)
                            Application.DoEvents()
                        End If
                        Application.DoEvents()

                        If useencryption = True Then

                            Dim converter As New FileEncryptor

                            If useincrementalbackup = True Then
                                converter.EncryptFile(secondsource, firstsource, versionbuffer, FileEncryptor.EncryptionMode.RijndaelManaged, 4096)
                            End If

                            If withzipcheck = True Then
                                converter.EncryptFile(secondsource, firstsource, versionbuffer, FileEncryptor.EncryptionMode.TripleDEStwofish, 4096)
                            End If

                            If zippasscheck = True Then
                                converter.EncryptFile(secondsource, firstsource, versionbuffer, FileEncryptor.EncryptionMode.TripleDEStwofishAES, 4096)
                            End If

                            If withsmartback = True Then
                                converter.EncryptFile(secondsource, firstsource, versionbuffer, FileEncryptor.EncryptionMode.TripleDEStwofishrijndael, 4096)
                            End If
                            Application.DoEvents()
                        Else
                            ' Without encryption, the upload reads the copy in uploadordner.
                            firstsource = secondsource
                        End If
                    End If

                    Try

                        Dim tempattr As String = quellpfad
                        ' Remote path: backslashes become the resolved separator (S below), the
                        ' first three characters (the drive prefix) are removed, and the timestamp
                        ' is prepended. For example, "C:\data\a.txt" becomes "dataSa.txt" and then
                        ' timestamp + "dataSa.txt", and the folder part is everything before the
                        ' last S. A path shorter than three characters, or one with no separator
                        ' left, throws and is reported by the outer Catch of this block.
                        quellpfad = Replace(quellpfad, "\", StringResolver.ResolveString(-896958003))
                        quellpfad = datum & quellpfad.Remove(0, 3)

                        Dim längeaktuell As Int32 = quellpfad.Length
                        ordner2löschen = quellpfad.Remove(quellpfad.LastIndexOf(StringResolver.ResolveString(-896958003)))

                        Invoke(New UiCallback(AddressOf showcurrentfile), New Object() {tempquellpfad})

                        ' Each row opens its own FTP session in binary, passive mode with the
                        ' stored credentials, and closes it before the row ends.
                        Dim ftptemp As New Starksoft.Net.Ftp.FtpClient(BuffFTPAdress.ToString, newport)
                        ftptemp.FileTransferType = Starksoft.Net.Ftp.TransferType.Binary
                        ftptemp.DataTransferMode = Starksoft.Net.Ftp.TransferMode.Passive

                        ftptemp.Open(Benutzername, Kennwort)
                        Application.DoEvents()

                        Try

                            ' When the target folder is missing, it is built level by level. The
                            ' path is split on S, and every part except the last (the file name)
                            ' is created and then entered, so each level is made inside the one
                            ' before it. Errors are swallowed so that levels which already exist
                            ' do not stop the walk.
                            If ftptemp.Exists(ordner2löschen) = True Then
                                GoTo existiert
                            Else
                                anzahltrenner = CountOccurrences(quellpfad, CChar(StringResolver.ResolveString(-896958003).ToString))
                                Dim temp() As String = Split(quellpfad, StringResolver.ResolveString(-896958003))
                                Application.DoEvents()

                                If anzahltrenner > 0 Then
                                    For i = 0 To anzahltrenner - 1
                                        Try
                                            ftptemp.MakeDirectory(temp(i))
                                            Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {bbackupmessageordnerneu & temp(i)})
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            ftptemp.ChangeDirectory(temp(i))
                                        Catch ex As Exception
                                        End Try
                                    Next
                                End If

                                Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {bbackupmessage2 & ordner2löschen})
                            End If
                        Catch ex As Exception
                            Application.DoEvents()
                        End Try
existiert:
                        Application.DoEvents()

                        Try
                            ' The session then moves to the full folder from the root. PutFile is
                            ' given only the local path, so where the file lands depends on this
                            ' current directory.
                            ftptemp.ChangeDirectoryMultiPath(StringResolver.ResolveString(-896958003) & ordner2löschen)
                        Catch ex As Exception

                        End Try

                        Application.DoEvents()

                        Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {backupmessage & tempquellpfad & " ..."})
                        Try

                            ' The row's original path decides the action: an existing file uploads
                            ' firstsource (which may carry the zip suffix), and an existing folder
                            ' gets a matching remote folder if none exists.
                            If File.Exists(tempattr) Then
                                ftptemp.PutFile(firstsource, Starksoft.Net.Ftp.FileAction.Create)
                            End If
                            If Directory.Exists(tempattr) Then
                                If ftptemp.Exists(StringResolver.ResolveString(-896958003) & quellpfad) Then
                                    'vorhanden
                                Else
                                    ftptemp.MakeDirectory(StringResolver.ResolveString(-896958003) & quellpfad)
                                End If
                            End If

                        Catch ex As Exception

                            ' A failed upload ends the whole job, not just this row. The session,
                            ' reader and con are closed, and the temporary copies are deleted
                            ' (firstsource only when it is an encrypted copy). The UI is then
                            ' reset, but hidebanner is not called on this path.
                            If smartback = False Then
                                Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {bbackupmessage3 & tempquellpfad & _
                                                                                               bbackupmessage4 & ex.Message})
                            End If

                            Try
                                ftptemp.Close()
                            Catch ex3 As Exception
                            End Try
                            r3.Close()
                            con.Close()
                            If useencryption = True Then
                                Try
                                    File.Delete(firstsource)
                                Catch ex3 As Exception
                                End Try
                            End If
                            Try
                                File.Delete(secondsource)
                            Catch ex3 As Exception
                            End Try

                            Invoke(New UiCallback(AddressOf cancelok), New Object() {backupstart})
                            Invoke(New UiCallback(AddressOf showcurrentfile), New Object() {String.Empty})
                            Exit Sub

                        End Try

                        Application.DoEvents()

                        ftptemp.Close()
                        Application.DoEvents()

                        ' After a successful upload, two statements run on con2. The first is
                        ' built from bbackupmessage5 and the path. The second stores the source's
                        ' File.GetLastWriteTime, turned into text by concatenation in the current
                        ' culture, under the tempquellpfad2 key.
                        con2.Open()
                        Try
                            Dim sqlTemp As String
                            ' Doubling apostrophes keeps a path inside the SQL string literal,
                            ' e.g. "it's.txt" becomes "it''s.txt".
                            sqlTemp = bbackupmessage5 & tempquellpfad.Replace("'", "''") & bbackupmessage6
                            Dim fehlertmpcom As New SqlCeCommand(sqlTemp, con2)

                            fehlertmpcom.ExecuteNonQuery()
                            Try
                                Dim sqlTemp2 As String
                                sqlTemp2 = updatestring1 & tempquellpfad2.Replace("'", "''") & updatestring2 & File.GetLastWriteTime(tempquellpfad) & "'"
                                Dim fehlertmpcom2 As New SqlCeCommand(sqlTemp2, con2)

                                fehlertmpcom2.ExecuteNonQuery()

                            Catch ex As Exception
                                MsgBox(updateerror & ex.Message)

                            End Try

                            con2.Close()

                        Catch ex As Exception
                            con2.Close()
                            MsgBox(errormsgbox & ex.Message)
                            Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {ex.Message})
                        End Try
                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {ex.Message})
                    End Try
                End If

                ' This cleanup runs for every row, whatever action was taken. It deletes
                ' firstsource only when it is an encrypted copy, and always tries the uploadordner
                ' copy, ignoring a missing file.
                If useencryption = True Then
                    Try
                        File.Delete(firstsource)
                    Catch ex2 As Exception
                    End Try
                End If
                Try
                    File.Delete(secondsource)
                Catch ex2 As Exception
                End Try

                ' Deletion works on the path without the timestamp level. Only the drive prefix is
                ' removed, so it targets the folder layout used when smartback is off.
                If lastchangedate = StringResolver.ResolveString(-896959240) Then
                    'loeschen.
                    Try

                        Dim tempattr As String = quellpfad
                        quellpfad = Replace(quellpfad, "\", StringResolver.ResolveString(-896958003))
                        quellpfad = quellpfad.Remove(0, 3)

                        Dim längeaktuell As Int32 = quellpfad.Length
                        ordner2löschen = quellpfad.Remove(quellpfad.LastIndexOf(StringResolver.ResolveString(-896958003)))

                        Dim tempfreigabename As String = Path.GetFileName(tempquellpfad)

                        Invoke(New StatusCallback(AddressOf showstatusfile), New Object() {tempquellpfad})
                        Invoke(New UiCallback(AddressOf showcurrentfile), New Object() {tempquellpfad})

                        Dim ftptemp As New Starksoft.Net.Ftp.FtpClient(BuffFTPAdress.ToString, newport)
                        ftptemp.FileTransferType = Starksoft.Net.Ftp.TransferType.Binary
                        ftptemp.DataTransferMode = Starksoft.Net.Ftp.TransferMode.Passive

                        ftptemp.Open(Benutzername, Kennwort)
                        Application.DoEvents()

                        Try

                            ftptemp.ChangeDirectoryMultiPath(StringResolver.ResolveString(-896958003) & ordner2löschen)

                        Catch ex As Exception

                        End Try

                        Try
                            ' The remote file is deleted by its bare name inside the folder
                            ' entered above. If that fails and smartback is False,
                            ' PerformFtpBackup receives the current remote folder joined with the
                            ' name, and its outcome is reported.
                            ftptemp.DeleteFile(tempfreigabename)
                            Invoke(New StatusCallback(AddressOf bbackupmessage), New Object() {zaehlerafterbackup & tempfreigabename})
                        Catch ex As Exception

                            If smartback = False Then
                                Invoke(New StatusCallback(AddressOf bbackupmessage), New Object() {tempfreigabename & deleteafterbackupbug})
                                Try
                                    PerformFtpBackup(ftptemp.CurrentDirectory & StringResolver.ResolveString(-896958003) & tempfreigabename)
                                    Application.DoEvents()
                                    Invoke(New StatusCallback(AddressOf bbackupmessage), New Object() {afterbackupdeleteok & tempfreigabename})

                                Catch exx As Exception
                                    Invoke(New StatusCallback(AddressOf bbackupmessage), New Object() {deleteafterbackupbugbug & tempfreigabename & exx.Message})
                                End Try

                            End If

                        End Try

                        Application.DoEvents()

                        ftptemp.Close()

                        Try
                            con2.Open()

                            Dim sqlTemp As String
                            ' The row is then updated through con2, keyed by the path with "$"
                            ' replaced by ":".
                            sqlTemp = updatecheck & tempquellpfad2.Replace("'", "''") & lastupdatetime
                            Dim fehlertmpcom As New SqlCeCommand(sqlTemp, con2)
                            fehlertmpcom.ExecuteNonQuery()

                            con2.Close()
                        Catch ex As Exception
                            con2.Close()
                            Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {ex.Message})
                        End Try
                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {ex.Message})
                    End Try
                End If

                If lastchangedate = StringResolver.ResolveString(-896959013) Then
                    Try

                        ' For a rename, both the new path and the stored old path are converted
                        ' the same way: S as separator and the drive prefix removed. The server
                        ' entry is then renamed from the old to the new path, both rooted at S.
                        quellpfad = Replace(quellpfad, "\", StringResolver.ResolveString(-896958003))
                        quellpfad = quellpfad.Remove(0, 3)

                        Dim längeaktuell As Int32 = quellpfad.Length
                        ordner2löschen = quellpfad.Remove(quellpfad.LastIndexOf(StringResolver.ResolveString(-896958003)))
                        alterordner = alterpfad.Remove(quellpfad.LastIndexOf(StringResolver.ResolveString(-896958003)))

                        Invoke(New UiCallback(AddressOf showcurrentfile), New Object() {tempquellpfad})
                        Invoke(New StatusCallback(AddressOf showstatusfile), New Object() {tempquellpfad})

                        Dim ftptemp As New Starksoft.Net.Ftp.FtpClient(BuffFTPAdress.ToString, newport)
                        ftptemp.FileTransferType = Starksoft.Net.Ftp.TransferType.Binary
                        ftptemp.DataTransferMode = Starksoft.Net.Ftp.TransferMode.Passive

                        ftptemp.Open(Benutzername, Kennwort)
                        Application.DoEvents()

                        alterpfad = Replace(alterpfad, "\", StringResolver.ResolveString(-896958003))
                        alterpfad = alterpfad.Remove(0, 3)

                        Try
                            ftptemp.Rename(StringResolver.ResolveString(-896958003) & alterpfad, StringResolver.ResolveString(-896958003) & quellpfad)
                        Catch ex As Exception
                            ' A failed rename is reported only when smartback is False. The
                            ' message that follows it is sent in every case.
                            If smartback = False Then
                                Invoke(New StatusCallback(AddressOf bbackupmessage), New Object() {StringResolver.ResolveString(-896960262) & alterpfad & StringResolver.ResolveString(-896960508) & quellpfad & StringResolver.ResolveString(-896960504) & ex.Message})
                            End If
                        End Try

                        ftptemp.Close()

                        Invoke(New StatusCallback(AddressOf bbackupmessage), New Object() {StringResolver.ResolveString(-896960461) & alterpfad & StringResolver.ResolveString(-896960508) & quellpfad})
                        Application.DoEvents()

                        Try
                            con2.Open()

                            Dim sqlTemp As String
                            ' dock comes from the bigid column, which the query limits to 0, so
                            ' this statement is built with "0".
                            sqlTemp = StringResolver.ResolveString(-896960426) & CStr(dock) & StringResolver.ResolveString(-896960390)
                            Dim fehlertmpcom As New SqlCeCommand(sqlTemp, con2)
                            fehlertmpcom.ExecuteNonQuery()

                            con2.Close()
                        Catch ex As Exception
                            con2.Close()
                            Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {ex.Message})
                        End Try
                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {StringResolver.ResolveString(-896959812) & ex.Message})
                    End Try
                End If

                ' In zip mode, the zip built from the source (or its suffixed name) is removed
                ' after each row.
                If zipmode = True Then
                    Try
                        File.Delete(firstsource)
                    Catch ex As Exception
                    End Try
                End If

                ' Cancellation is checked once per row, after that row's work, so a running upload
                ' or wait finishes first. The exit then cleans up and resets the UI without
                ' calling hidebanner.
                If _ftpWorker.CancellationPending() Then
                    r3.Close()
                    con.Close()
                    If useencryption = True Then
                        Try
                            File.Delete(firstsource)
                        Catch exx As Exception

                        End Try

                    End If

                    Try
                        File.Delete(secondsource)
                    Catch exx As Exception
                    End Try

                    If zipmode = True Then
                        Try
                            File.Delete(firstsource)
                        Catch exx As Exception
                        End Try
                    End If
                    Invoke(New UiCallback(AddressOf cancelok), New Object() {backupstart})
                    Invoke(New UiCallback(AddressOf showcurrentfile), New Object() {String.Empty})

                    Exit Sub
                End If
            End While
            ' An exception anywhere in the loop lands in the Catch below; its message is shown,
            ' and the normal UI reset still follows.
            r3.Close()
            con.Close()
        Catch ex As Exception
            Invoke(New UiCallback(AddressOf bbackupmessage), New Object() {ex.Message})
        End Try

        Try
            ' Normal end: cancelok restores backupstart and the current-file display is cleared.
            ' Invoke failures are ignored, so hidebanner still runs.
            Invoke(New UiCallback(AddressOf cancelok), New Object() {backupstart})
            Invoke(New UiCallback(AddressOf showcurrentfile), New Object() {String.Empty})
        Catch ex As Exception
        End Try

        Invoke(New UiCallback(AddressOf hidebanner), New Object() {String.Empty})

' Target of the early jump when the start conditions fail, which skips all UI calls.
ganz_ende:
    End Sub
End Class
