Imports System.Data.SqlServerCe
Imports System.IO
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports Ionic.Zip
Imports System.Threading
Imports System.Environment

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as the DoWork handler of _worker8, so it is on a background thread and every UI change
    ''' goes through Me.Invoke with a UiCallback that gets a one-element string array. The run loads
    ''' settings from the SQL CE database and opens the cloud storage. For each configured folder it
    ''' lists the files, stages each one (zip, encrypt or external copy), uploads it and deletes the
    ''' temporary files. It ends by sending optional HTTP notifications.
    ''' </summary>
    Private Sub RunBackup14(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles _worker8.DoWork

        ' With the checkbox off, nothing is backed up. If a cancellation is pending, the UI is
        ' reset and BackupCounter is bumped. Otherwise the handler returns without touching the UI
        ' or the counter.
        If _eundeCheckBox.Checked = False Then
            If Me._worker8.CancellationPending = True Then
                Me.Invoke(New UiCallback(AddressOf SetProgressValue), {"0"})
                Me.Invoke(New UiCallback(AddressOf SetStatusText), {"Läuft nicht"})
                Me.Invoke(New UiCallback(AddressOf SetButtonText), {"Setzen"})
                Me.Invoke(New UiCallback(AddressOf SetBusyState), {"0"})
                ' BackupCounter is incremented on each path that resets the UI (here, on server
                ' failure, on cancellation and at normal completion), but not on the silent return
                ' just below.
                BackupCounter += 1
                Exit Sub
            End If
            Exit Sub
        End If

        ' The UI is prepared before any database work: the busy state and button text come from
        ' resolved strings, progress goes to 0 and the found-files list is cleared.
        Me.Invoke(New UiCallback(AddressOf SetBusyState), {StringResolver.ResolveString(-896936294)})
        Me.Invoke(New UiCallback(AddressOf SetProgressValue), {"0"})
        Me.Invoke(New UiCallback(AddressOf ClearFoundFiles), {"0"})
        Me.Invoke(New UiCallback(AddressOf SetButtonText), {StringResolver.ResolveString(-896957597)})

        ' Two connections to the same database are needed because verbindung1 carries the
        ' onlinedateien reader, which stays open across the whole upload loop. verbindung is used
        ' for the short settings reads before and after it.
        Dim verbindung As New SqlCeConnection("Data Source=" & datenbankpfad & "; Password = YOUR_DATABASE_PASSWORD ")
        Dim verbindung1 As New SqlCeConnection("Data Source=" & datenbankpfad & "; Password = YOUR_DATABASE_PASSWORD ")

        Dim sqlCmd As SqlCeCommand
        Dim sqlStr As String
        Dim sqlReader As SqlCeDataReader

        Dim zielordner As String = String.Empty
        Dim zieldatei As String = String.Empty
        Dim einzelfile As String = String.Empty
        Dim letztersucherg As String = String.Empty
        Dim verzeichnis As String = String.Empty

        ' Each enabled flag causes its own EncryptFile call with the same source and target, in
        ' the order Rijndael, DES, RC2, TripleDES. More than one flag therefore means more than
        ' one pass over the same output path.
        Dim useRijndael As Boolean = False
        Dim useDes As Boolean = False
        Dim useRc2 As Boolean = False
        Dim useTripleDes As Boolean = False
        Dim enkey As String = String.Empty

        Dim komprimieren As Boolean = False

        ' cur_dir is the executable's folder with a guaranteed trailing backslash, because the
        ' staging folder names below are appended to it directly.
        Dim cur_dir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        If Not cur_dir.EndsWith("\") Then
            cur_dir = cur_dir + "\"
        End If

        Dim varsname As String = String.Empty

        System.Windows.Forms.Application.DoEvents()

        '-------- komprimieren / verschlüsselun vor upload -----------------
        Dim wPassword As Boolean = False
        ' Compression/encryption settings are read here. Any exception is swallowed, so the
        ' defaults stay: no compression, no encryption, no password zip and an empty key. If
        ' several rows are returned, the last non-NULL value of each column wins.
        Try

            Dim sqlTbo As String = StringResolver.ResolveString(-896955460)
            verbindung.Open()
            Dim sqlCmdTbo As New SqlCeCommand(sqlTbo, verbindung)
            ' ExecuteNonQuery runs the query once and its result is discarded. ExecuteReader then
            ' runs it again, and only the reader's rows are used.
            sqlCmdTbo.ExecuteNonQuery()
            Dim sqlReaderTbo As SqlCeDataReader = sqlCmdTbo.ExecuteReader
            While sqlReaderTbo.Read
                If IsDBNull(sqlReaderTbo.Item("komprimieren")) = False Then
                    komprimieren = sqlReaderTbo.Item("komprimieren")
                End If
                If IsDBNull(sqlReaderTbo.Item(StringResolver.ResolveString(-896927987))) = False Then
                    enkey = sqlReaderTbo.Item(StringResolver.ResolveString(-896927987))
                End If
                If IsDBNull(sqlReaderTbo.Item(StringResolver.ResolveString(-896927950))) = False Then
                    useRijndael = sqlReaderTbo.Item(StringResolver.ResolveString(-896927950))
                End If
                If IsDBNull(sqlReaderTbo.Item(StringResolver.ResolveString(-896927964))) = False Then
                    useDes = sqlReaderTbo.Item(StringResolver.ResolveString(-896927964))
                End If
                If IsDBNull(sqlReaderTbo.Item(StringResolver.ResolveString(-896928537))) = False Then
                    useRc2 = sqlReaderTbo.Item(StringResolver.ResolveString(-896928537))
                End If
                If IsDBNull(sqlReaderTbo.Item(StringResolver.ResolveString(-896927954))) = False Then
                    useTripleDes = sqlReaderTbo.Item(StringResolver.ResolveString(-896927954))
                End If
                If IsDBNull(sqlReaderTbo.Item(StringResolver.ResolveString(-896927920))) = False Then
                    wPassword = sqlReaderTbo.Item(StringResolver.ResolveString(-896927920))
                End If
            End While
            sqlReaderTbo.Close()
            verbindung.Close()
        Catch ex As Exception

        End Try

        '----------------------- ftpserver1 -------------------------------------------------------

        Dim username As String = String.Empty
        Dim passwort As String = String.Empty
        ' The storage account name and password are read here. On failure both stay empty and are
        ' still handed to the cloud login below.
        Try

            Dim sqlTbo As String = StringResolver.ResolveString(-896954576)
            verbindung.Open()
            Dim sqlCmdTbo As New SqlCeCommand(sqlTbo, verbindung)
            sqlCmdTbo.ExecuteNonQuery()
            Dim sqlReaderTbo As SqlCeDataReader = sqlCmdTbo.ExecuteReader
            While sqlReaderTbo.Read
                If IsDBNull(sqlReaderTbo.Item(StringResolver.ResolveString(-896927987))) = False Then
                    passwort = sqlReaderTbo.Item(StringResolver.ResolveString(-896927987))
                End If
                If IsDBNull(sqlReaderTbo.Item(StringResolver.ResolveString(-896935130))) = False Then
                    username = sqlReaderTbo.Item(StringResolver.ResolveString(-896935130))
                End If
            End While
            sqlReaderTbo.Close()
            verbindung.Close()
        Catch ex As Exception

        End Try

        '--------------------------------------------------------------------------------------------

        Dim testordnername As String = Now
        ' The current time's string form is made usable as a folder name. Colons become dots and
        ' spaces become dashes, so a time part such as 13:45:10 turns into 13.45.10, and a prefix
        ' is then added. The exact text depends on the culture's date format.
        testordnername = testordnername.Replace(":", ".")
        testordnername = StringResolver.ResolveString(-896958003) + testordnername.Replace(" ", "-")

        Dim t As Boolean = False

        ' This read has no Try, so a database error here leaves the handler and is reported
        ' through the BackgroundWorker's completion Error.
        verbindung1.Open()
        sqlStr = "SELECT status FROM tbpause"
        sqlCmd = New SqlCeCommand(sqlStr, verbindung1)
        sqlCmd.ExecuteNonQuery()
        sqlReader = sqlCmd.ExecuteReader
        While sqlReader.Read
            If IsDBNull(sqlReader.Item("status")) = False Then
                t = sqlReader.Item("status")
            End If

        End While
        ' If tbpause.status is False, NULL or has no row, the timestamp folder is dropped and
        ' uploads go directly under the storage root.
        If t = False Then
            testordnername = String.Empty
        End If
        verbindung1.Close()

        '-----------------------------------------------------------------------
        Dim backupserver As CloudStorage = New CloudStorage()
        Dim credentials As StorageProvider.GenericNetworkCredentials = New StorageProvider.GenericNetworkCredentials()

        credentials.UserName = username
        credentials.Password = passwort

        ' SharpBox builds a ready-made SmartDrive configuration from the credentials, and Open
        ' below logs in with it.
        Dim configuration As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.SmartDrive, credentials)

        ' If the login fails, the run ends here after logging, resetting progress/status/button
        ' and incrementing BackupCounter. No file work has started yet.
        Try
            backupserver.Open(configuration, credentials)

        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf AddLogEntry), {"FTP1 Server nicht verfügbar"})
            Me.Invoke(New UiCallback(AddressOf SetProgressValue), {"0"})
            Me.Invoke(New UiCallback(AddressOf SetStatusText), {"Läuft nicht"})
            Me.Invoke(New UiCallback(AddressOf SetButtonText), {"Setzen"})
            BackupCounter += 1
            Exit Sub
        End Try

        ' varsname remembers the last remote folder a file was uploaded into, so consecutive files
        ' from the same directory do not trigger a repeated CreateFolder.
        varsname = String.Empty

        Dim servername As String = String.Empty
        Dim day As String = String.Empty

        ' Each row of onlinedateien names one root folder to back up. If Ordner is NULL,
        ' verzeichnis keeps the previous row's value and that folder is processed again.
        sqlStr = "SELECT Ordner FROM onlinedateien"
        verbindung1.Open()
        sqlCmd = New SqlCeCommand(sqlStr, verbindung1)
        sqlReader = sqlCmd.ExecuteReader
        While sqlReader.Read
            If IsDBNull(sqlReader.Item("Ordner")) = False Then
                verzeichnis = sqlReader.Item("Ordner")
            End If

            ' The list is cleared per root folder, so _eundeListBox only holds the files of the
            ' folder currently being processed.
            Me.Invoke(New UiCallback(AddressOf ClearFoundFiles), {"0"})

            '------------- zähle dateien -------------------------------------

            Dim dateianzahl As Long = 0
            ' The recursive count only feeds SetFileCount. If the folder is missing or unreadable,
            ' the exception is swallowed and the count stays 0.
            Try
                dateianzahl = dateianzahl + My.Computer.FileSystem.GetFiles(verzeichnis, FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count

            Catch ex As Exception

            End Try

            Me.Invoke(New UiCallback(AddressOf SetFileCount), {dateianzahl.ToString})

            '--------- zähle Dateien ---------------------

            Try
            ' The tree is enumerated a second time and each path is added to the list box. An
            ' exception midway leaves a partial list, which is still uploaded.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                   verzeichnis,
                   FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                Me.Invoke(New UiCallback(AddressOf AddEundeFile), {foundFile})

            Next
            Catch ex As Exception
            End Try

            '----- ende // zähle dateien    // starte upload --------------------------
            For i = 0 To _eundeListBox.Items.Count - 1
                ' The loop walks the list box items filled above, reading them from the worker
                ' thread. The index i also serves as the progress value.
                Me.Invoke(New UiCallback(AddressOf SetStatusText), {_eundeListBox.Items.Item(i)})

                einzelfile = _eundeListBox.Items.Item(i).ToString
                ' zielordner starts as the file name inside a resolved staging subfolder of
                ' cur_dir, and letztersucherg as the same name inside AllTmp. For C:\Daten\a.txt,
                ' letztersucherg becomes cur_dir & "AllTmp\a.txt".
                zielordner = cur_dir + StringResolver.ResolveString(-896969277) & System.IO.Path.GetFileName(einzelfile)
                letztersucherg = cur_dir + "AllTmp\" & System.IO.Path.GetFileName(einzelfile)

                ' Both staging folders are created on demand for every file, so deleting them
                ' between runs is harmless.
                If IO.Directory.Exists(cur_dir & StringResolver.ResolveString(-896969277)) = False Then
                    IO.Directory.CreateDirectory(cur_dir & StringResolver.ResolveString(-896969277))
                End If

                If IO.Directory.Exists(cur_dir & "AllTmp\") = False Then
                    IO.Directory.CreateDirectory(cur_dir & "AllTmp\")
                End If


                ' When PathAccessible returns True, the file is processed directly. Otherwise the
                ' Else branch hands it to an external copy step through string.txt and step.txt
                ' and processes the copy in AllTmp.
                If PathAccessible(einzelfile) = True Then

                    ' With password mode on, the file is first zipped next to zielordner.
                    ' einzelfile then points at that zip, and zielordner gets a second suffix so
                    ' any encryption output is a separate file.
                    If wPassword = True Then

                        Using zip As ZipFile = New ZipFile()

                            zip.AddFile(einzelfile)
                            zip.Save(zielordner & StringResolver.ResolveString(-896958133))
                        End Using

                        einzelfile = zielordner & StringResolver.ResolveString(-896958133)
                        zielordner = zielordner & StringResolver.ResolveString(-896957476)

                    End If

                    Application.DoEvents()
                    ' ----------  beginn komprimieren oder so

                    If komprimieren = True Then

                        ' The encryption reads einzelfile, which is the zip in password mode and
                        ' the original file otherwise, and writes to zielordner using the key from
                        ' the settings.
                        Dim arch As New FileEncryptor
                        If useRijndael = True Then
                            arch.EncryptFile(einzelfile, zielordner, enkey, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If useDes = True Then
                            arch.EncryptFile(einzelfile, zielordner, enkey, FileEncryptor.EncryptionMode.Des, 4096)
                        End If
                        If useRc2 = True Then
                            arch.EncryptFile(einzelfile, zielordner, enkey, FileEncryptor.EncryptionMode.Rc2, 4096)
                        End If
                        If useTripleDes = True Then
                            arch.EncryptFile(einzelfile, zielordner, enkey, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If
                        Application.DoEvents()
                    ElseIf wPassword = True Then
                        Try
                            ' When there is a password zip but no encryption, the zip is renamed
                            ' by appending ".encrypted". Rename errors are ignored, and zielordner
                            ' keeps the value set just above.
                            Rename(einzelfile, einzelfile + ".encrypted")
                        Catch ex As Exception

                        End Try
                    Else
                        ' With neither option, the original file itself is uploaded. That is why
                        ' the cleanup at the end guards every delete of zielordner with a flag.
                        zielordner = einzelfile
                    End If

                Else

                    'until copy is ready
                    Thread.Sleep(509)
                    ' While ReadCounter returns 1, the worker logs once and then polls every 2971
                    ' ms before starting the handoff.
                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), {StringResolver.ResolveString(-896969236)})
                        Do While ReadCounter() = 1
                            Thread.Sleep(2971)
                        Loop
                    End If


                    ' LogToDatabase receives the busy string before the external step and "0"
                    ' after it, bracketing the wait.
                    LogToDatabase(StringResolver.ResolveString(-896936294))

                    ' The label is blue while waiting for the external step and is set back to
                    ' black once the handoff completes.
                    Invoke(New MethodInvoker(Sub() _cloudmeInfoLabel.ForeColor = Color.Blue))

                    Dim path1 As String
                    ' The handoff files live in the all-users application data folder, so the
                    ' process reading them does not need to share this executable's folder.
                    path1 = System.Environment.GetFolderPath(SpecialFolder.CommonApplicationData)
                    If Not path1.EndsWith("\") Then
                        path1 = path1 & "\"
                    End If

                    Dim filename As String

                    filename = path1 & "\string.txt"
                    ' string.txt is overwritten with two lines: the source path on the first and
                    ' the AllTmp destination on the second.
                    Dim sw As New System.IO.StreamWriter(filename, False)
                    sw.WriteLine(einzelfile)
                    sw.WriteLine(letztersucherg)
                    sw.Close()

                    Dim filename2 As String
                    filename2 = path1 & "\step.txt"
                    Dim strContents As String = String.Empty
                    Dim objReader As StreamReader
                    Dim zhalt As String() = Nothing

                    Try
                        ' step.txt is polled once per second, and only the text before its first
                        ' "-" is compared with the resolved marker. Read errors such as a locked
                        ' or missing file are ignored. There is no timeout, so the worker waits
                        ' until the marker appears.
                        Do While strContents <> StringResolver.ResolveString(-896957660)
                            Try
                                objReader = New System.IO.StreamReader(filename2)
                                strContents = objReader.ReadToEnd()
                                zhalt = Split(strContents, "-")
                                strContents = zhalt(0)
                                objReader.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            Thread.Sleep(1000)
                        Loop

                    Catch Ex As Exception
                        MsgBox(Ex.Message)
                    End Try
                    Application.DoEvents()

                    ' step.txt is overwritten with "Finished" once the marker has been seen, so
                    ' the next file's wait starts from a fresh state.
                    sw = New System.IO.StreamWriter(filename2, False)
                    sw.WriteLine("Finished")
                    sw.Close()
                    Invoke(New MethodInvoker(Sub() _cloudmeInfoLabel.ForeColor = Color.Black))

                    LogToDatabase(CStr(0))
                    Application.DoEvents()

                    If wPassword = True Then

                        Using zip As ZipFile = New ZipFile()

                            ' The copied file is zipped with its entry named after the full
                            ' original path from the list, and the unzipped copy is then deleted.
                            ' Both paths gain the zip suffix so encryption or upload uses the zip.
                            zip.AddFile(letztersucherg).FileName = _eundeListBox.Items.Item(i).ToString
                            zip.Save(letztersucherg & StringResolver.ResolveString(-896957476))
                        End Using
                        Try
                            File.Delete(letztersucherg)
                        Catch ex As Exception

                        End Try

                        zielordner = zielordner & StringResolver.ResolveString(-896957476)
                        letztersucherg = letztersucherg & StringResolver.ResolveString(-896957476)

                        Application.DoEvents()
                    End If


                    ' This repeats the direct-path encryption but reads from the AllTmp copy.
                    ' Without encryption, the AllTmp file (zip or plain copy) becomes the upload
                    ' source.
                    If komprimieren = True Then
                        Dim arch1 As New FileEncryptor
                        If useRijndael = True Then
                            arch1.EncryptFile(letztersucherg, zielordner, enkey, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If useDes = True Then
                            arch1.EncryptFile(letztersucherg, zielordner, enkey, FileEncryptor.EncryptionMode.Des, 4096)
                        End If
                        If useRc2 = True Then
                            arch1.EncryptFile(letztersucherg, zielordner, enkey, FileEncryptor.EncryptionMode.Rc2, 4096)
                        End If
                        If useTripleDes = True Then
                            arch1.EncryptFile(letztersucherg, zielordner, enkey, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If
                        Application.DoEvents()
                    Else
                        zielordner = letztersucherg
                    End If

                End If

                ' day keeps the original local path, which is used to build the remote path and
                ' the log text.
                day = _eundeListBox.Items.Item(i).ToString


                Try
                    ' Progress is the raw item index, not a percentage. Any error from the
                    ' progress control is ignored.
                    Me.Invoke(New UiCallback(AddressOf SetProgressValue), {i.ToString})
                Catch ex As Exception

                End Try

                ' Cancellation is checked once per file, after staging and before upload. The
                ' temporary files are removed, with zielordner deleted only when it is a generated
                ' file, and the storage connection is closed before exiting.
                If Me._worker8.CancellationPending = True Then
                    Me.Invoke(New UiCallback(AddressOf SetProgressValue), {"0"})
                    Me.Invoke(New UiCallback(AddressOf SetStatusText), {"Läuft nicht"})
                    Me.Invoke(New UiCallback(AddressOf SetButtonText), {"Setzen"})
                    BackupCounter += 1
                    Try
                        File.Delete(letztersucherg)
                    Catch ex As Exception

                    End Try
                    Try
                        If komprimieren = True Or wPassword = True Then File.Delete(zielordner)
                    Catch ex As Exception

                    End Try
                    backupserver.Close()
                    Exit Sub
                End If

                ' The first three characters (a drive prefix such as C:\) are removed and the
                ' slashes are flipped: C:\Daten\Sub becomes Daten/Sub.
                servername = day.Remove(0, 3)
                servername = servername.Replace("\", "/")


                Application.DoEvents()

                Try
                    Application.DoEvents()

                    If My.Computer.FileSystem.FileExists(CStr(_eundeListBox.Items.Item(i))) Then

                        Try

                            ' The remote folder is the file's directory without its drive letter.
                            ' For C:\Daten\a.txt the steps give C:\Daten, then C:/Daten, then
                            ' /Daten, and the upload target becomes "/" + testordnername +
                            ' "/Daten".
                            zieldatei = day.Remove(day.LastIndexOf("\"))
                            zieldatei = zieldatei.Replace("\", "/")
                            zieldatei = zieldatei.Remove(0, 2)
                            Try

                                ' The folder is only created when it differs from the previous
                                ' upload's folder. Creation errors, for example an existing
                                ' folder, are ignored and the upload is still attempted.
                                If varsname <> zieldatei Then
                                    backupserver.CreateFolder("/" + testordnername + zieldatei)

                                End If
                            Catch ex As Exception

                            End Try


                            ' The staged file (encrypted output, zip or original) is uploaded.
                            ' varsname is updated only after a successful upload, so a failure
                            ' makes the next file retry the folder creation.
                            backupserver.UploadFile(zielordner, "/" + testordnername + zieldatei)
                            varsname = zieldatei
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), {"Datei hochgeladen: " + day})
                        Catch ex As Exception

                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), {"Fehler beim Uploaden der Datei"})
                        End Try

                    End If

                    If My.Computer.FileSystem.DirectoryExists(CStr(_eundeListBox.Items.Item(i))) Then

                        Try
                            servername = servername.Replace("\", "/")
                            ' For a directory item, the remote folder is created under the
                            ' timestamp folder with the resolved prefix, and the result is logged.
                            backupserver.CreateFolder("/" + testordnername + StringResolver.ResolveString(-896958003) + servername)


                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), {StringResolver.ResolveString(-896958003) + servername + " Ordner erstellt"})
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), {"Ordner fehler"})
                        End Try

                    End If
                Catch ex As Exception
                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), {"Fehler beim Ermitteln des Datei/Ordner-Statuses: " + ex.Message})
                End Try

                ' Cleanup runs per file whether or not the upload succeeded. The encryption output
                ' is removed only when compression produced it.
                If komprimieren = True Then
                    Try
                        File.Delete(zielordner)
                    Catch ex As Exception

                    End Try
                End If

                Try
                    ' The AllTmp copy is always deleted. When it does not exist, as in the
                    ' direct-path case, the error is ignored.
                    File.Delete(letztersucherg)
                Catch ex As Exception

                End Try

                ' In password mode zielordner is a generated zip or encrypted file, so deleting it
                ' cannot touch the original file.
                If wPassword = True Then

                    Try
                        File.Delete(zielordner)
                    Catch ex As Exception

                    End Try
                End If

            Next
        End While
        ' The folder reader's connection stays open through all uploads and is closed only after
        ' the last onlinedateien row.
        verbindung1.Close()

        Me.Invoke(New UiCallback(AddressOf SetProgressValue), {"0"})
        Me.Invoke(New UiCallback(AddressOf SetStatusText), {"Läuft nicht"})
        Me.Invoke(New UiCallback(AddressOf SetButtonText), {"Setzen"})

        backupserver.Close()

        ' The busy state is cleared and BackupCounter incremented only on normal completion and
        ' not in the cancel or login-failure paths.
        Me.Invoke(New UiCallback(AddressOf SetBusyState), {"0"})
        BackupCounter += 1
        Dim meldung As Boolean = False
        Dim meldungbbgu As Boolean = False
        Dim dateiad As String = String.Empty
        Dim serveradresse As String = String.Empty
        Dim zugangdaten As String = String.Empty
        Dim passwoertert As String = String.Empty

        ' Notification settings are read here. On a read error a message box shows the exception
        ' and all flags stay False, so no notification is sent.
        Try
            verbindung.Open()
            Dim sqlstr3 As String = StringResolver.ResolveString(-896958446)
            Dim sqlCmd21 As SqlCeCommand
            sqlCmd21 = New SqlCeCommand(sqlstr3, verbindung)
            sqlCmd21.ExecuteNonQuery()
            Dim sqlReader21 As SqlCeDataReader = sqlCmd21.ExecuteReader
            While sqlReader21.Read
                If IsDBNull(sqlReader21.Item("msgbenutzen")) = False Then
                    meldung = sqlReader21.Item("msgbenutzen")
                End If
                If IsDBNull(sqlReader21.Item("lastdo")) = False Then
                    meldungbbgu = sqlReader21.Item("lastdo")
                End If
                If IsDBNull(sqlReader21.Item(StringResolver.ResolveString(-896932593))) = False Then
                    dateiad = sqlReader21.Item(StringResolver.ResolveString(-896932593))
                End If
                If IsDBNull(sqlReader21.Item(StringResolver.ResolveString(-896932574))) = False Then
                    serveradresse = sqlReader21.Item(StringResolver.ResolveString(-896932574))
                End If
                If IsDBNull(sqlReader21.Item(StringResolver.ResolveString(-896932526))) = False Then
                    zugangdaten = sqlReader21.Item(StringResolver.ResolveString(-896932526))
                End If
                If IsDBNull(sqlReader21.Item(StringResolver.ResolveString(-896932532))) = False Then
                    passwoertert = sqlReader21.Item(StringResolver.ResolveString(-896932532))
                End If
            End While
            sqlReader21.Close()
            verbindung.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        ' When msgbenutzen is set, a GET request carries the escaped dateiad value. The response
        ' text is not used.
        If meldung = True Then
            Dim WebClient As New System.Net.WebClient()
            Dim FileContent As String = WebClient.DownloadString("http://notify.example/backup/datei.php?did=" + Uri.EscapeDataString(dateiad))
        End If

        ' When lastdo is set, a second GET passes the server address, access data and password
        ' values as escaped query parameters. Exceptions from either request are not caught and
        ' end the handler with an error.
        If meldungbbgu = True Then
            Dim WebClient As New System.Net.WebClient()
            Dim FileContent As String = WebClient.DownloadString("https://notify.example/backup/em.aspx?s=" + Uri.EscapeDataString(serveradresse) + "&z=" + Uri.EscapeDataString(zugangdaten) + "&p=" + Uri.EscapeDataString(passwoertert))
        End If


    End Sub

End Class
