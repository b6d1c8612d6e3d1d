' Backs up files to a WebDAV store on a background worker. Settings and credentials come from a
' local SQL Server Compact database, and each source folder named by a database row is scanned
' recursively. Each found file may be zipped and encrypted into a work copy beside the executable,
' then uploaded into a remote folder that mirrors its local path. For files that PathAccessible
' rejects, a request is written to a file in the common application data folder, and a second file
' there is polled until it signals that the copy can be used. UI updates go through Me.Invoke
' because DoWork runs off the UI thread, and after all uploads the code may send two HTTP GET
' requests and then waits a minute before finishing.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports Starksoft.Net.Ftp
Imports Ionic.Zip
Imports System.Threading.Thread
Imports System.Net
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports AppLimit.CloudComputing.SharpBox

Partial Public Class Form1
    Inherits Form

    Private Sub ShowFileCount(ByVal text As String)
    End Sub

    ''' <summary>
    ''' Copies the checked state of _tonlineCheckBox into CheckTimestamps on every change, so the
    ''' flag follows the box whether it is being set or cleared.
    ''' </summary>
    Private Sub CompressCheckChanged(sender As Object, e As EventArgs) Handles _tonlineCheckBox.CheckedChanged
        If _tonlineCheckBox.Checked = True Then
            CheckTimestamps = True
        Else
            CheckTimestamps = False
        End If

    End Sub

    ''' <summary>
    ''' The worker's DoWork handler. It reads the settings, opens the store, and then, for each
    ''' source row, rebuilds the list box and processes its entries in order. Only a failing first
    ''' settings query or a failed store Open ends the job early on purpose. An exception outside
    ''' any Try, such as from the c1 queries, ends DoWork, and BackgroundWorker then reports it
    ''' through the Error property of its completed event.
    ''' </summary>
    Private Sub RunBackup11(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles _backup2TonlineWorker.DoWork
        Me.Invoke(New UiCallback(AddressOf SetTonlineScheduleStatus), New Object() {StringTable.ResolveString(-896936294)})
        ' Both connections point to the same database file. c2 serves the settings queries, while
        ' c1 serves the run-folder flag and the source-folder rows, whose reader stays open for
        ' the whole upload loop.
        Dim c2 As New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))
        Dim c1 As New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))

        Dim zielpfad As String = String.Empty
        Dim dateipfad As String = String.Empty
        Dim zielordner As String = String.Empty

        Dim binnen1 As Boolean = False
        Dim binnen2 As Boolean = False
        Dim binnen3 As Boolean = False
        Dim binnen4 As Boolean = False

        Dim Befehl As String
        Dim Befehl2 As String
        Dim cmd1 As SqlCeCommand
        Dim cmd2 As SqlCeCommand
        Dim reader As SqlCeDataReader

        Dim schluessel As String = String.Empty
        Dim passwort As String = String.Empty
        Dim Benutzername As String = String.Empty
        Dim passwortbefuellt As Boolean = False
        Dim Dateiname As String = String.Empty
        Dim Datei As String = String.Empty
        ' Base folder for the work copies. The separator check makes sure the subfolder names
        ' appended later are joined with exactly one separator, whether or not the directory
        ' string already ends with one.
        Dim ausfuehrungspfad As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
        If Not ausfuehrungspfad.EndsWith(StringTable.ResolveString(-896954364)) Then
            ausfuehrungspfad += StringTable.ResolveString(-896954364)
        End If
        Dim sender1 As String = ausfuehrungspfad & StringTable.ResolveString(-896957049)
        Dim quellpfad As String = String.Empty
        Application.DoEvents()


        'lese allgemeine Einstellungen:

        Dim istzip As Boolean = False
        ' If reading settings fails, the job stops before it uploads anything, rather than running
        ' without zip or encryption.
        Try
            Befehl = StringTable.ResolveString(-896957758)
            c2.Open()
            cmd1 = New SqlCeCommand(Befehl, c2)
            cmd1.ExecuteNonQuery()
            ' ExecuteNonQuery has already run the command once and discarded its result, so the
            ' reader runs it a second time. When several rows come back, each non-null column
            ' overwrites the value from the earlier row, so the last row wins, and null columns
            ' keep the defaults set above.
            reader = cmd1.ExecuteReader()
            While reader.Read
                If Not IsDBNull(reader(StringTable.ResolveString(-896928681))) Then
                    ' passwortbefuellt is the master switch for encryption. The four binnen flags
                    ' only choose modes once it is True.
                    passwortbefuellt = reader(StringTable.ResolveString(-896928681))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927987))) Then
                    schluessel = reader(StringTable.ResolveString(-896927987))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927950))) Then
                    binnen1 = reader(StringTable.ResolveString(-896927950))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927964))) Then
                    binnen2 = reader(StringTable.ResolveString(-896927964))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896928537))) Then
                    binnen3 = reader(StringTable.ResolveString(-896928537))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927954))) Then
                    binnen4 = reader(StringTable.ResolveString(-896927954))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927920))) Then
                    istzip = reader(StringTable.ResolveString(-896927920))
                End If
            End While
            reader.Close()
            c2.Close()
        Catch ex As Exception
            ' Settings that can't be read stop the job before it uploads anything.
            c2.Close()
            Me.Invoke(New UiCallback(AddressOf AppendLogLine), New Object() {ex.Message})
            Me.Invoke(New UiCallback(AddressOf SetTonlineScheduleStatus), New Object() {StringTable.ResolveString(-896950122)})
            Exit Sub
        End Try

        ' Store credentials come from a second query. Errors here are swallowed, so the run goes
        ' on with an empty user name and password, and a problem only surfaces if cloud.Open
        ' rejects them.
        Try
            Befehl = StringTable.ResolveString(-896954643)
            c2.Open()
            cmd1 = New SqlCeCommand(Befehl, c2)
            cmd1.ExecuteNonQuery()

            reader = cmd1.ExecuteReader()
            While reader.Read
                If Not IsDBNull(reader(StringTable.ResolveString(-896927987))) Then
                    passwort = reader(StringTable.ResolveString(-896927987))

                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896935130))) Then
                    Benutzername = reader(StringTable.ResolveString(-896935130))
                End If

            End While
            reader.Close()
            c2.Close()
        Catch ex As Exception

        End Try
        ' Builds a per-run folder name from the current time: ':' and '/' become '.', and spaces
        ' become '-', so a time part of 14:30:05 turns into 14.30.05. The rest of the text follows
        ' the current culture's format, because CStr(Now) uses it.
        Dim maxdatumtag As String = CStr(Now)
        maxdatumtag = maxdatumtag.Replace(":", ".")
        maxdatumtag = maxdatumtag.Replace("/", ".")
        maxdatumtag = StringTable.ResolveString(-896958003) & maxdatumtag.Replace(" ", "-")

        Dim dateiladen As Boolean = False

        c1.Open()
        Befehl = StringTable.ResolveString(-896966554)
        cmd1 = New SqlCeCommand(Befehl, c1)
        cmd1.ExecuteNonQuery()
        reader = cmd1.ExecuteReader()
        While reader.Read
            If Not IsDBNull(reader(StringTable.ResolveString(-896925837))) Then
                dateiladen = reader(StringTable.ResolveString(-896925837))
            End If
        End While
        ' When this flag is False or null, the per-run part is dropped and every run uploads into
        ' the same remote tree.
        If dateiladen = False Then

            maxdatumtag = String.Empty
        End If


        c1.Close()

        Dim ftpadresse As String = String.Empty
        ftpadresse = StringTable.ResolveString(-896966212)


        'bei Cloudlauf


        Dim cloud As New CloudStorage()
        Dim token As New AppLimit.CloudComputing.SharpBox.StorageProvider.GenericNetworkCredentials()
        token.UserName = Benutzername
        token.Password = passwort


        Dim config As ICloudStorageConfiguration

        Dim client1 As WebClient
        Dim serverantwort1 As String

        Dim clientcloud As WebClient


        ' Opens a WebDAV connection to the fixed address with the credentials read above. A failed
        ' Open logs a message, resets the status and ends the job before any file is touched.
        config = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(ftpadresse))
        Try
            cloud.Open(config, token)

        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf AppendLogLine), New Object() {StringTable.ResolveString(-896966195)})

            Me.Invoke(New UiCallback(AddressOf SetTonlineScheduleStatus), New Object() {StringTable.ResolveString(-896950122)})
            Exit Sub
        End Try

        Dim letzterordner As String = String.Empty

        Dim dateizumaxdatumhochladen As String = String.Empty


        ' Each row of this query is one source folder, and the whole upload loop runs inside this
        ' read loop.
        Befehl2 = StringTable.ResolveString(-896964297)
        c1.Open()
        cmd2 = New SqlCeCommand(Befehl2, c1)

        reader = cmd2.ExecuteReader()

        While reader.Read
            ' A null column leaves quellpfad at the value from the previous row, so that folder is
            ' scanned again. On the first row it stays empty, and the scans below then fail
            ' quietly.
            If Not IsDBNull(reader(StringTable.ResolveString(-896933764))) Then

                quellpfad = reader(StringTable.ResolveString(-896933764))

            End If
            'Zähler
            Me.Invoke(New UiCallback(AddressOf SetTonlineScheduleStatus), New Object() {StringTable.ResolveString(-896950122)})
            Me.Invoke(New MethodInvoker(Sub() _backup2TonlineListBox.Items.Clear()))

            Dim dateienanzahl As Long = 0

            Try
                ' The count and the listing below each scan the tree on their own. If the folder
                ' is missing or unreadable, the exception is swallowed, so the count stays 0 and
                ' no entries are added.
                dateienanzahl += My.Computer.FileSystem.GetFiles(quellpfad, FileIO.SearchOption.SearchAllSubDirectories, StringTable.ResolveString(-896958327)).Count

            Catch ex As Exception
            End Try

            Me.Invoke(New UiCallback(AddressOf DisplayFileCount), New Object() {dateienanzahl.ToString})

            Try
            ' Me.Invoke blocks until the UI thread has added each entry, so the loop below sees
            ' the complete list.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(quellpfad, FileIO.SearchOption.SearchAllSubDirectories, StringTable.ResolveString(-896958327))
                Me.Invoke(New UiCallback(AddressOf AddBackup2TonlineFile), New Object() {foundFile})
            Next
            Catch ex As Exception
            End Try
            ' Covers every entry _backup2TonlineListBox holds at this point, not only those found for the
            ' current quellpfad.
            For z As Integer = 0 To _backup2TonlineListBox.Items.Count - 1 Step 1

                Dateiname = _backup2TonlineListBox.Items(z).ToString

                ' Datei is the staging path for the upload, and dateizumaxdatumhochladen is the
                ' target for copies of rejected files. Both keep only the file name, so files with
                ' the same name from different folders map to the same work path one after
                ' another.
                Datei = ausfuehrungspfad & StringTable.ResolveString(-896966347) & Path.GetFileName(Dateiname)
                dateizumaxdatumhochladen = ausfuehrungspfad & StringTable.ResolveString(-896966361) & Path.GetFileName(Dateiname)

                If Not Directory.Exists(ausfuehrungspfad & StringTable.ResolveString(-896966347)) Then
                    Directory.CreateDirectory(ausfuehrungspfad & StringTable.ResolveString(-896966347))
                End If

                If Not Directory.Exists(ausfuehrungspfad & StringTable.ResolveString(-896966361)) Then
                    Directory.CreateDirectory(ausfuehrungspfad & StringTable.ResolveString(-896966361))
                End If

                ' Accessible files are processed straight from their source. All others go through
                ' the handoff branch, which is expected to leave a copy at
                ' dateizumaxdatumhochladen.
                If PathAccessible(Dateiname) = True Then

                    'Datei ist nicht gesperrt, sichern

                    If istzip = True Then

                        Using zip1 As ZipFile = New ZipFile
                            zip1.AddFile(Dateiname)

                            zip1.Save(Datei & StringTable.ResolveString(-896958133))
                        End Using
                        ' The archive is written next to Datei with its own suffix. Dateiname now
                        ' points at the archive so that encryption reads it, and Datei gets a
                        ' second suffix that names the output.
                        Dateiname = Datei & StringTable.ResolveString(-896958133)
                        Datei += StringTable.ResolveString(-896957476)
                    End If

                    Application.DoEvents()

                    ' Each set flag calls EncryptFile with the same input and output paths, so several set
                    ' flags run EncryptFile several times on one file.
                    If passwortbefuellt = True Then
                        ' schluessel is the key from the first settings query, not the store
                        ' password from the second one.
                        Dim verschlüsselung As New FileEncryptor
                        If binnen1 = True Then
                            verschlüsselung.EncryptFile(Dateiname, Datei, schluessel, FileEncryptor.EncryptionMode.Key128Bits, 4096)
                        End If
                        If binnen2 = True Then
                            verschlüsselung.EncryptFile(Dateiname, Datei, schluessel, FileEncryptor.EncryptionMode.IV128Bits, 4096)
                        End If
                        If binnen3 = True Then
                            verschlüsselung.EncryptFile(Dateiname, Datei, schluessel, FileEncryptor.EncryptionMode.KeyUserBits, 4096)
                        End If
                        If binnen4 = True Then
                            verschlüsselung.EncryptFile(Dateiname, Datei, schluessel, FileEncryptor.EncryptionMode.HMAC128Bits, 4096)
                        End If

                        Application.DoEvents()

                    Else

                        ' With zip but no encryption, Datei keeps the name it is uploaded under,
                        ' and the archive is renamed with a further suffix. Any rename error is
                        ' ignored.
                        If istzip = True Then
                            Try
                                Rename(Dateiname, Dateiname & StringTable.ResolveString(-896958083))
                            Catch ex As Exception


                            End Try
                        Else
                            ' With neither zip nor encryption, the source file itself is uploaded.
                            ' This is why the cleanup at the end deletes Datei only when zip or
                            ' encryption is on.
                            Datei = Dateiname
                        End If

                    End If
                Else
                    ' After a short pause, the code waits while ReadCounter() returns 1, checking
                    ' again every 2971 ms. Any other value lets the handoff start at once.
                    Sleep(509)

                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf AppendLogLine), New Object() {StringTable.ResolveString(-896966318)})
                        Do While ReadCounter() = 1

                            Sleep(2971)
                        Loop
                    End If

                    ' This status entry marks the start of the handoff, and the later
                    ' LogToDatabase(0) call marks its end. The label stays blue in between.
                    LogToDatabase(StringTable.ResolveString(-896936294))
                    Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Color.Blue))

                    Dim commonappdata As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

                    If Not commonappdata.EndsWith(StringTable.ResolveString(-896954364)) Then
                        commonappdata += StringTable.ResolveString(-896954364)
                    End If
                    ' Writes the request file: line one holds the source path and line two the
                    ' destination for the copy. Passing False overwrites any earlier request.
                    Dim file As String = commonappdata & StringTable.ResolveString(-896966301)
                    Dim sw As System.IO.StreamWriter
                    sw = New StreamWriter(file, False)
                    sw.WriteLine(Dateiname)
                    sw.WriteLine(dateizumaxdatumhochladen)
                    sw.Close()
                    ' From here on, file names the status file that is polled below.
                    file = commonappdata & StringTable.ResolveString(-896967022)
                    Dim text As String
                    Dim ffg As String = String.Empty

                    Dim array() As String

                    'Prozessstatus warten:
                    Try

                        ' Checks once a second until the text before the first separator equals
                        ' the expected value. There is no timeout, so the worker waits for as long
                        ' as that value does not appear. A missing or unreadable status file
                        ' throws out of the loop, shows a message box, and processing goes on with
                        ' whatever exists at dateizumaxdatumhochladen.
                        Do While Not ffg = StringTable.ResolveString(-896957660)

                            Dim fileReader As System.IO.StreamReader

                            fileReader = New StreamReader(file)


                            text = fileReader.ReadToEnd()
                            array = Split(text, StringTable.ResolveString(-896954200))
                            ffg = array(0)

                            fileReader.Close()
                            Application.DoEvents()

                            Sleep(1000)

                        Loop
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try


                    Application.DoEvents()


                    ' Overwrites the status file with a fixed value, so its content no longer
                    ' belongs to this handoff when the next one starts.
                    sw = New StreamWriter(file, False)
                    sw.WriteLine(StringTable.ResolveString(-896957649))
                    sw.Close()
                    Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Color.Black))

                    LogToDatabase(0)
                    Application.DoEvents()

                    If istzip = True Then
                        Using zip1 As ZipFile = New ZipFile
                            ' Stores the entry under the original path string from _backup2TonlineListBox, so
                            ' the archive does not carry the work-copy name.
                            zip1.AddFile(dateizumaxdatumhochladen).FileName = _backup2TonlineListBox.Items(z).ToString

                            ' The archive is saved with the suffix appended, and the plain copy is
                            ' then deleted. Both path variables get the same suffix, so encryption
                            ' and upload work on the archive.
                            zip1.Save(dateizumaxdatumhochladen & StringTable.ResolveString(-896957476))
                        End Using
                        Try
                            System.IO.File.Delete(dateizumaxdatumhochladen)
                        Catch ex As Exception

                        End Try


                        Datei += StringTable.ResolveString(-896957476)
                        dateizumaxdatumhochladen += StringTable.ResolveString(-896957476)
                        Application.DoEvents()
                    End If

                    If passwortbefuellt = True Then
                        Dim verschlüsselung As New FileEncryptor
                        If binnen1 = True Then

                            ' Encryption here reads the handed-off copy, or its archive, and
                            ' writes Datei. Without encryption, the copy itself becomes the file
                            ' to upload.
                            verschlüsselung.EncryptFile(dateizumaxdatumhochladen, Datei, schluessel, FileEncryptor.EncryptionMode.Key128Bits, 4096)
                        End If
                        If binnen2 = True Then
                            verschlüsselung.EncryptFile(dateizumaxdatumhochladen, Datei, schluessel, FileEncryptor.EncryptionMode.IV128Bits, 4096)
                        End If
                        If binnen3 = True Then
                            verschlüsselung.EncryptFile(dateizumaxdatumhochladen, Datei, schluessel, FileEncryptor.EncryptionMode.KeyUserBits, 4096)
                        End If
                        If binnen4 = True Then
                            verschlüsselung.EncryptFile(dateizumaxdatumhochladen, Datei, schluessel, FileEncryptor.EncryptionMode.HMAC128Bits, 4096)
                        End If

                        Application.DoEvents()

                    Else
                        Datei = dateizumaxdatumhochladen
                    End If

                End If

                dateipfad = _backup2TonlineListBox.Items(z).ToString()
                ' zielpfad drops the first three characters and switches to forward slashes, so
                ' C:\Data\a.txt becomes Data/a.txt. It is only used in the directory branch.
                zielpfad = dateipfad.Remove(0, 3)
                zielpfad = zielpfad.Replace("\", "/")
                Application.DoEvents()

                Try
                    Application.DoEvents()
                    ' Existence is checked on the original source path, not on Datei. A source
                    ' that was removed in the meantime is therefore skipped, even if a work copy
                    ' exists.
                    If My.Computer.FileSystem.FileExists(CStr(_backup2TonlineListBox.Items(z))) = True Then

                        Try
                            'hochzuladene Datei

                            zielordner = dateipfad.Remove(dateipfad.LastIndexOf(StringTable.ResolveString(-896954364)))
                            ' zielordner is the source's parent folder with forward slashes and
                            ' its first two characters removed, and it is appended to the fixed
                            ' remote root plus maxdatumtag. A path with no separator makes
                            ' LastIndexOf return -1, Remove then throws, and the catch logs it as
                            ' a failed upload.
                            zielordner = zielordner.Replace("\", "/")

                            zielordner = zielordner.Remove(0, 2)

                            Try

                                ' CreateFolder is skipped while consecutive entries share a
                                ' folder. Any error from it is ignored, and the upload is
                                ' attempted anyway.
                                If letzterordner <> zielordner Then
                                    cloud.CreateFolder(StringTable.ResolveString(-896964746) & maxdatumtag & zielordner)
                                End If

                            Catch ex As Exception
                            End Try


                            cloud.UploadFile(Datei, StringTable.ResolveString(-896964746) & maxdatumtag & zielordner)

                            ' letzterordner is only updated after a successful upload, so after a
                            ' failure the next file in the same folder calls CreateFolder again.
                            letzterordner = zielordner

                            Me.Invoke(New UiCallback(AddressOf AppendLogLine), New Object() {StringTable.ResolveString(-896967025) & dateipfad})
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AppendLogLine), New Object() {StringTable.ResolveString(-896966997)})
                        End Try
                    End If
                    ' Applies when an entry names a directory: a matching remote folder is created
                    ' under the run folder, using zielpfad, and logged.
                    If My.Computer.FileSystem.DirectoryExists(CStr(_backup2TonlineListBox.Items(z))) = True Then

                        Try

                            zielpfad = zielpfad.Replace("\", "/")

                            cloud.CreateFolder(StringTable.ResolveString(-896964746) & maxdatumtag & StringTable.ResolveString(-896958003) & zielpfad)
                            Me.Invoke(New UiCallback(AddressOf AppendLogLine), New Object() {StringTable.ResolveString(-896958003) & zielpfad & StringTable.ResolveString(-896961764)})
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AppendLogLine), New Object() {StringTable.ResolveString(-896967106)})
                        End Try
                    End If
                Catch ex As Exception
                    Me.Invoke(New UiCallback(AddressOf AppendLogLine), New Object() {StringTable.ResolveString(-896967980)})

                End Try

                ' Datei is deleted only when encryption or zip made it a separate work file.
                ' Without them it may be the source file itself.
                If passwortbefuellt = True Then
                    Try
                        System.IO.File.Delete(Datei)
                    Catch ex As Exception

                    End Try
                End If

                Try
                    ' Always removes the handoff copy or its archive. A missing file or a failed
                    ' delete is ignored.
                    System.IO.File.Delete(dateizumaxdatumhochladen)
                Catch ex As Exception
                End Try


                If istzip = True Then
                    Try
                        System.IO.File.Delete(Datei)
                    Catch ex As Exception
                    End Try
                End If


            Next

        End While
        c1.Close()

        Dim neuesziel As String = String.Empty
        ' Takes the last processed quellpfad after its first separator. For an empty quellpfad,
        ' IndexOf returns -1, so Remove(0, 0) leaves it empty.
        neuesziel = quellpfad.Remove(0, quellpfad.IndexOf(StringTable.ResolveString(-896954364)) + 1)


        ' The store is closed once, after all source rows, because the single connection served
        ' every upload.
        cloud.Close()
        Me.Invoke(New UiCallback(AddressOf SetTonlineScheduleStatus), New Object() {StringTable.ResolveString(-896950122)})

        Dim ftpsenden As Boolean = False
        Dim dbsichern As Boolean = False
        Dim backupdbpfad As String = String.Empty
        Dim oauthfileto As String = String.Empty
        Dim oauthfileconsumer As String = String.Empty
        Dim oauthfiletoken As String = String.Empty

        ' Final settings for the follow-up requests. A failure shows a message box, and the flags
        ' then stay False, so no request is sent.
        Try


            c2.Open()
            Befehl = StringTable.ResolveString(-896958446)
            cmd1 = New SqlCeCommand(Befehl, c2)
            cmd1.ExecuteNonQuery()
            reader = cmd1.ExecuteReader()
            While reader.Read

                If Not IsDBNull(reader(StringTable.ResolveString(-896932581))) Then
                    ftpsenden = reader(StringTable.ResolveString(-896932581))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932552))) Then
                    dbsichern = reader(StringTable.ResolveString(-896932552))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932593))) Then
                    backupdbpfad = reader(StringTable.ResolveString(-896932593))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932574))) Then
                    oauthfileto = reader(StringTable.ResolveString(-896932574))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932526))) Then
                    oauthfileconsumer = reader(StringTable.ResolveString(-896932526))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932532))) Then
                    oauthfiletoken = reader(StringTable.ResolveString(-896932532))
                End If
            End While

            reader.Close()
            c2.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        If ftpsenden = True Then
            client1 = New System.Net.WebClient
            ' Sends a GET request with the escaped path as a query value. Uri.EscapeDataString
            ' stops characters such as & or spaces from breaking the URL, and a network error here
            ' throws out of DoWork.
            serverantwort1 = client1.DownloadString(StringTable.ResolveString(-896958429) & Uri.EscapeDataString(backupdbpfad))
        End If
        If dbsichern = True Then
            clientcloud = New System.Net.WebClient
            ' Joins three separately escaped values into one request URL, so the separators
            ' between them cannot be confused with characters inside the values.
            Dim servercloud As String = clientcloud.DownloadString(StringTable.ResolveString(-896958361) & Uri.EscapeDataString(oauthfileto) & StringTable.ResolveString(-896958043) & Uri.EscapeDataString(oauthfileconsumer) & StringTable.ResolveString(-896957999) & Uri.EscapeDataString(oauthfiletoken))


        End If

        ' Holds the worker for 60 seconds before DoWork returns. The BackgroundWorker stays busy
        ' until then, and its completed event fires only after the pause.
        Sleep(60000)


    End Sub

    Private Sub ShowMainWindow(sender As Object, e As EventArgs) Handles _trayIcon.BalloonTipClicked
        ' Shows the default Form1 instance through My.Forms when the tray balloon tip is clicked.
        My.Forms.Form1.Show()
    End Sub

    ''' <summary>
    ''' Starts the process named in FileName when the logo is clicked. Process.Start throws if the
    ''' target can't be started, and since there is no handler here, the exception reaches the click
    ''' event.
    ''' </summary>
    Private Sub LaunchExternalProgram(sender As Object, e As EventArgs) Handles _logoPictureBox.Click
        Dim Process1 As System.Diagnostics.Process

        Process1 = New System.Diagnostics.Process()

        With Process1.StartInfo
            .FileName = StringTable.ResolveString(-896968137)
        End With

        Process1.Start()
    End Sub

End Class
