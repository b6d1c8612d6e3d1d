' Runs a backup job on a BackgroundWorker thread: it reads settings, credentials, the job name and
' a WebDAV URL from the SQL Server Compact database at datenbankpfad, then opens a SharpBox WebDAV
' store. For each source-path row it lists every file under that path into
' _backup2Various1ListBox, then walks the list, zipping and encrypting each file as the settings
' say and uploading it. A file that PathAccessible rejects is handed off through two files in the
' common application data folder, and the code waits until a status file reports the expected
' value. The list box is written only through Invoke but read by index from the worker thread.
' After all uploads, up to two HTTP GET calls are made, then the worker sleeps a minute.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stages run in a fixed order: encryption settings, credentials and job name, WebDAV URL,
    ''' SharpBox flag, cloud open, per-path upload loop, HTTP calls. Only the first stage and the
    ''' cloud open end the job on failure; the credential and URL reads swallow errors and leave
    ''' empty strings.
    ''' </summary>
    Private Sub RunBackup21(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _backup2Various1Worker.DoWork 'Backgroundworker ist gestartet
        Dim jobName As String
        Dim command, pathCommand As System.Data.SqlServerCe.SqlCeCommand
        Dim settingsConnection, dataConnection As System.Data.SqlServerCe.SqlCeConnection
        Dim sourceFile, uploadFile, ignoreFile As String
        Dim useDes, useHttpCall As Boolean
        Dim httpUrl, lastFolder, encryptionPassword, sourcePath, relativeSourcePath, itemPath, webDavUrl As String
        Dim useTripleDes As Boolean
        Dim reader As System.Data.SqlServerCe.SqlCeDataReader
        Dim useRijndael As Boolean
        Dim appFolder As String
        Dim useHttpLogin As Boolean
        Dim httpParameter2, httpParameter1, httpParameter3, remotePath, query, pathQuery, spare2, remoteFolder As String
        Dim useRc2 As Boolean
        Dim config As AppLimit.CloudComputing.SharpBox.ICloudStorageConfiguration
        Dim credentials As AppLimit.CloudComputing.SharpBox.StorageProvider.GenericNetworkCredentials
        Dim cloud As AppLimit.CloudComputing.SharpBox.CloudStorage
        Dim baseUrl, userName, password As String
        Dim encryptFiles, useSharpBox As Boolean
        Dim spare1, spare3, backupFolder As String
        Dim zipFiles As Boolean
        Dim fileCount As Long
        Dim foundFile, shadowCopyFile As String
        Dim itemIndex As Integer
        Dim encryptor As FileEncryptor
        Dim writer As System.IO.StreamWriter
        Dim exchangeFile, content, commonDataFolder, status As String
        Dim statusReader As System.IO.StreamReader
        Dim parts() As String
        Dim response As String
        Dim webClient As System.Net.WebClient
        Dim secondResponse As String
        Dim secondWebClient As System.Net.WebClient

        ' Invoke blocks the worker until SetScheduleStatus has run on the UI thread, so the status
        ' is set before any database work begins.
        Invoke(New UiCallback(AddressOf SetScheduleStatus), "Initialize")

        ' Both connections point at the same database file. settingsConnection is opened and
        ' closed around each settings read. dataConnection stays open for the whole path loop
        ' because the path reader is read row by row while files are uploaded.
        settingsConnection = New System.Data.SqlServerCe.SqlCeConnection("Data Source = " & datenbankpfad & ";")
        dataConnection = New System.Data.SqlServerCe.SqlCeConnection("Data Source = " & datenbankpfad & ";")

        ' These defaults are what later code sees when a column is null or a query returns no
        ' rows.
        spare1 = String.Empty
        spare2 = String.Empty
        remoteFolder = String.Empty
        remotePath = String.Empty
        itemPath = String.Empty
        spare3 = String.Empty
        useRijndael = False
        useDes = False
        useRc2 = False
        useTripleDes = False
        encryptionPassword = String.Empty
        password = String.Empty
        userName = String.Empty
        encryptFiles = False
        sourceFile = String.Empty
        uploadFile = String.Empty

        ' The trailing backslash lets names be appended directly, as with Ignore.txt below.
        appFolder = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If Not appFolder.EndsWith("\") Then
            appFolder = appFolder & "\"
        End If

        ignoreFile = appFolder & "Ignore.txt"
        sourcePath = String.Empty

        Application.DoEvents()

        zipFiles = False

        ' Any failure here, such as a missing database, stops the job rather than leaving the
        ' defaults: no zip and no encryption.
        Try
            'Globale Einstellungen
            query = StringTable.ResolveString(-896957758)
            settingsConnection.Open()

            command = New System.Data.SqlServerCe.SqlCeCommand(query, settingsConnection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            ' With several rows, each column keeps the last non-null value read; a null column
            ' leaves the earlier value in place.
            While reader.Read
                If Not IsDBNull(reader(StringTable.ResolveString(-896928502))) Then
                    encryptFiles = CBool(reader(StringTable.ResolveString(-896928502)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927987))) Then
                    encryptionPassword = CStr(reader(StringTable.ResolveString(-896927987)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927950))) Then
                    useRijndael = CBool(reader(StringTable.ResolveString(-896927950)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927964))) Then
                    useDes = CBool(reader(StringTable.ResolveString(-896927964)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896928537))) Then
                    useRc2 = CBool(reader(StringTable.ResolveString(-896928537)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927954))) Then
                    useTripleDes = CBool(reader(StringTable.ResolveString(-896927954)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896927920))) Then
                    zipFiles = CBool(reader(StringTable.ResolveString(-896927920)))
                End If
            End While
            reader.Close()
            settingsConnection.Close()
        Catch ex As Exception
            ' Settings that can't be read stop the job before it uploads anything.
            settingsConnection.Close()
            Invoke(New UiCallback(AddressOf AppendLogLine), ex.Message)
            Invoke(New UiCallback(AddressOf SetScheduleStatus), "A20")
            Exit Sub
        End Try

        jobName = String.Empty

        ' Failure here is swallowed, so password, userName and jobName stay empty and the WebDAV
        ' login is tried with empty credentials.
        Try
            'Globale Einstellungen
            query = StringTable.ResolveString(-896955225)
            settingsConnection.Open()

            command = New System.Data.SqlServerCe.SqlCeCommand(query, settingsConnection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read
                If Not IsDBNull(reader(StringTable.ResolveString(-896927987))) Then
                    password = CStr(reader(StringTable.ResolveString(-896927987)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896935130))) Then
                    userName = CStr(reader(StringTable.ResolveString(-896935130)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896928010))) Then
                    jobName = CStr(reader(StringTable.ResolveString(-896928010)))
                End If
            End While
            reader.Close()
            settingsConnection.Close()
        Catch ex As Exception

        End Try

        'Admincenter URL auslesen
        webDavUrl = String.Empty

        ' Single quotes in jobName are doubled so they stay inside the SQL string literal, e.g.
        ' "Team's Job" becomes "Team''s Job".
        Try
            'Globale Einstellungen
            query = StringTable.ResolveString(-896970125) & jobName.Replace("'", "''") & StringTable.ResolveString(-896956961)
            settingsConnection.Open()

            command = New System.Data.SqlServerCe.SqlCeCommand(query, settingsConnection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read
                If Not IsDBNull(reader(StringTable.ResolveString(-896928024))) Then
                    webDavUrl = CStr(reader(StringTable.ResolveString(-896928024)))
                End If
            End While
            reader.Close()
            settingsConnection.Close()
        Catch ex As Exception

        End Try

        ' CStr(Now) follows the current culture's date format, so the folder name depends on it.
        ' With "dd/MM/yyyy HH:mm:ss" the replacements give "dd.MM.yyyy-HH.mm.ss", which then gets
        ' the fixed prefix.
        backupFolder = CStr(Now)

        backupFolder = backupFolder.Replace(":"c, "."c)
        backupFolder = backupFolder.Replace("/"c, "."c)
        backupFolder = StringTable.ResolveString(-896958003) & backupFolder.Replace(" "c, "-"c)

        useSharpBox = False
        ' This read has no Try, so a database error here leaves DoWork with an exception, which
        ' BackgroundWorker reports as the Error of RunWorkerCompleted.
        dataConnection.Open()
        query = StringTable.ResolveString(-896969855)
        command = New System.Data.SqlServerCe.SqlCeCommand(query, dataConnection)
        command.ExecuteNonQuery()
        reader = command.ExecuteReader()
        While reader.Read
            If Not IsDBNull(reader(StringTable.ResolveString(-896925837))) Then
                useSharpBox = CBool(reader(StringTable.ResolveString(-896925837)))
            End If
        End While

        ' Without this flag there is no timestamped folder, and every upload goes straight under
        ' the fixed remote prefix, so a later run writes into the same remote folders.
        If Not useSharpBox Then
            backupFolder = String.Empty
        End If
        dataConnection.Close()
        'BasisOrdner festlegen
        baseUrl = webDavUrl

        'Sharpbox Objekt erstellen
        cloud = New AppLimit.CloudComputing.SharpBox.CloudStorage()

        credentials = New AppLimit.CloudComputing.SharpBox.StorageProvider.GenericNetworkCredentials()
        credentials.UserName = userName
        credentials.Password = password

        ' If no URL was read, webDavUrl is still empty, and New Uri throws inside the Try below.

        Try
            ' The whole WebDAV store is rooted at the URL read for this job; remote paths below
            ' are built relative to it.
            config = AppLimit.CloudComputing.SharpBox.CloudStorage.GetCloudConfigurationEasy(AppLimit.CloudComputing.SharpBox.nSupportedCloudConfigurations.WebDav, New Uri(baseUrl))
            cloud.Open(config, credentials)
        Catch ex As Exception
            Invoke(New UiCallback(AddressOf AppendLogLine), jobName & " Datenbank hochladen fehlgeschlagen")
            Invoke(New UiCallback(AddressOf SetScheduleStatus), "A20")
            Exit Sub
        End Try

        lastFolder = String.Empty
        ' Each row names one source folder. If its column is null, sourcePath keeps the previous
        ' row's value, or the empty default on the first row.
        pathQuery = StringTable.ResolveString(-896964297)
        dataConnection.Open()
        pathCommand = New System.Data.SqlServerCe.SqlCeCommand(pathQuery, dataConnection)
        reader = pathCommand.ExecuteReader()
        While reader.Read

            If Not IsDBNull(reader("Gewaehlter_Pfad")) Then
                sourcePath = CStr(reader("Gewaehlter_Pfad"))
            End If

            'Statusbar (massive Dateien)
            Invoke(New UiCallback(AddressOf ReportStatus), "A20")
            ' Clearing per row means the inner loop sees only the files of the current source
            ' path.
            Invoke(New MethodInvoker(Sub() _backup2Various1ListBox.Items.Clear()))

            fileCount = 0

            Try
                ' A failure here only leaves fileCount at 0. The GetFiles call below has a
                ' handler of its own, so the folder then lists no file.
                fileCount = fileCount + My.Computer.FileSystem.GetFiles(sourcePath, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count
            Catch ex As Exception

            End Try

            Try
            ' Each file is added on the UI thread through Invoke, one call per file, so large
            ' folders make many blocking round trips.
            For Each foundFile In My.Computer.FileSystem.GetFiles(sourcePath, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                Invoke(New UiCallback(AddressOf AddBackup2Various1File), foundFile)
            Next
            Catch ex As Exception
            End Try

            ' The upper bound is taken once, from the count after all files were added.
            For itemIndex = 0 To _backup2Various1ListBox.Items.Count - 1

                sourceFile = _backup2Various1ListBox.Items(itemIndex).ToString
                ' Both working names use only the file name, so files with the same name in
                ' different folders reuse these paths. That works only because each iteration
                ' deletes its working files before the next one starts.
                uploadFile = appFolder & "\Upload\" & System.IO.Path.GetFileName(sourceFile)
                shadowCopyFile = appFolder & "\Upload2\" & System.IO.Path.GetFileName(sourceFile)

                If Not System.IO.Directory.Exists(appFolder & "\Upload\") Then
                    System.IO.Directory.CreateDirectory(appFolder & "\Upload\")
                End If

                If Not System.IO.Directory.Exists(appFolder & "\Upload2\") Then
                    System.IO.Directory.CreateDirectory(appFolder & "\Upload2\")
                End If

                ' Files that pass PathAccessible are read directly; the Else branch gets a copy
                ' through the exchange-file handoff instead.
                If PathAccessible(sourceFile) Then

                    If zipFiles Then
                        ' The zip is saved next to the upload name, e.g. C:\Data\a.txt is zipped
                        ' to appFolder\Upload\a.txt.zip. Later steps read that zip, and the upload
                        ' name gets the fixed suffix.
                        Using zipArchive As New Ionic.Zip.ZipFile()
                            zipArchive.AddFile(sourceFile)
                            zipArchive.Save(uploadFile & ".zip")
                        End Using
                        sourceFile = uploadFile & ".zip"
                        uploadFile = uploadFile & StringTable.ResolveString(-896957476)
                    End If

                    Application.DoEvents()

                    If encryptFiles Then
                        encryptor = New FileEncryptor()
                        ' All four modes share the same input and output paths, so with several
                        ' flags set each enabled call works on uploadFile in turn, Triple DES
                        ' running last.
                        If useRijndael Then
                            encryptor.EncryptFile(sourceFile, uploadFile, encryptionPassword, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If useDes Then
                            encryptor.EncryptFile(sourceFile, uploadFile, encryptionPassword, FileEncryptor.EncryptionMode.DES, 4096)
                        End If
                        If useRc2 Then
                            encryptor.EncryptFile(sourceFile, uploadFile, encryptionPassword, FileEncryptor.EncryptionMode.RC2, 4096)
                        End If
                        If useTripleDes Then
                            encryptor.EncryptFile(sourceFile, uploadFile, encryptionPassword, FileEncryptor.EncryptionMode.TripleDES, 4096)
                        End If
                        Application.DoEvents()
                    ElseIf zipFiles Then
                        Try
                            Rename(sourceFile, sourceFile & StringTable.ResolveString(-896958083))
                        Catch ex As Exception

                        End Try
                    Else
                        ' Neither zip nor encryption: the original file itself is uploaded.
                        uploadFile = sourceFile
                    End If

                Else

                    ' Waits briefly, then, while ReadCounter returns 1, logs once and polls it
                    ' about every three seconds before starting the handoff.
                    System.Threading.Thread.Sleep(509)
                    If ReadCounter() = 1 Then
                        Invoke(New UiCallback(AddressOf AppendLogLine), jobName & StringTable.ResolveString(-896969898))
                        While ReadCounter() = 1
                            System.Threading.Thread.Sleep(2971)
                        End While
                    End If

                    LogToDatabase("Initialize")
                    ' The blue speed label marks the wait for the handoff; it is set back to black
                    ' once the status file gives the expected value.
                    Invoke(New MethodInvoker(Sub() _speedLabel.ForeColor = Color.Blue))

                    commonDataFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not commonDataFolder.EndsWith("\") Then
                        commonDataFolder = commonDataFolder & "\"
                    End If

                    ' The exchange file is overwritten, not appended, with two lines: the source
                    ' path first, then the target in Upload2 where the copy is expected.
                    exchangeFile = commonDataFolder & StringTable.ResolveString(-896969857)
                    writer = New System.IO.StreamWriter(exchangeFile, False)
                    writer.WriteLine(sourceFile)
                    writer.WriteLine(shadowCopyFile)
                    writer.Close()

                    exchangeFile = commonDataFolder & StringTable.ResolveString(-896969879)
                    status = String.Empty
                    Try
                        ' Polls once per second until the first field of the status file,
                        ' split on its separator, equals the expected value. There is no
                        ' timeout: the loop ends only on that value. A status file that can't
                        ' be read yet, such as a missing one, counts as not done.
                        While status <> StringTable.ResolveString(-896957660)
                            Try
                                statusReader = New System.IO.StreamReader(exchangeFile)
                                content = statusReader.ReadToEnd()
                                parts = Split(content, StringTable.ResolveString(-896954200))
                                status = parts(0)
                                statusReader.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(1000)
                        End While
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                    Application.DoEvents()
                    ' The status file is overwritten with a single line right after the wait, so
                    ' the value that ended this wait is gone before the next file's handoff.
                    writer = New System.IO.StreamWriter(exchangeFile, False)
                    writer.WriteLine(StringTable.ResolveString(-896957649))
                    writer.Close()

                    Invoke(New MethodInvoker(Sub() _speedLabel.ForeColor = Color.Black))
                    LogToDatabase(CStr(0))
                    Application.DoEvents()

                    ' The shadow copy is zipped with its entry named after the original full path
                    ' from the list, not its Upload2 name. The unzipped copy is then removed, and
                    ' both names get the suffix so that later steps and the cleanup use the zip.
                    If zipFiles Then
                        Using zipArchive As New Ionic.Zip.ZipFile()
                            zipArchive.AddFile(shadowCopyFile).FileName = _backup2Various1ListBox.Items(itemIndex).ToString()
                            zipArchive.Save(shadowCopyFile & StringTable.ResolveString(-896957476))
                        End Using
                        Try
                            System.IO.File.Delete(shadowCopyFile)
                        Catch ex As Exception

                        End Try
                        uploadFile = uploadFile & StringTable.ResolveString(-896957476)
                        shadowCopyFile = shadowCopyFile & StringTable.ResolveString(-896957476)
                        Application.DoEvents()
                    End If

                    ' Encryption reads the shadow copy, or its zip, and writes to the Upload
                    ' folder; without encryption that shadow file itself is uploaded.
                    If encryptFiles Then
                        encryptor = New FileEncryptor()
                        If useRijndael Then
                            encryptor.EncryptFile(shadowCopyFile, uploadFile, encryptionPassword, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If useDes Then
                            encryptor.EncryptFile(shadowCopyFile, uploadFile, encryptionPassword, FileEncryptor.EncryptionMode.DES, 4096)
                        End If
                        If useRc2 Then
                            encryptor.EncryptFile(shadowCopyFile, uploadFile, encryptionPassword, FileEncryptor.EncryptionMode.RC2, 4096)
                        End If
                        If useTripleDes Then
                            encryptor.EncryptFile(shadowCopyFile, uploadFile, encryptionPassword, FileEncryptor.EncryptionMode.TripleDES, 4096)
                        End If
                        Application.DoEvents()
                    Else
                        uploadFile = shadowCopyFile
                    End If
                End If

                'Upload durchführen
                itemPath = _backup2Various1ListBox.Items(itemIndex).ToString
                ' Dropping three characters removes a drive prefix, e.g. "C:\Data\a.txt" becomes
                ' "Data/a.txt". An item shorter than three characters makes Remove throw, which
                ' the Try below does not cover. This value is used only by the directory branch.
                remotePath = itemPath.Remove(0, 3)
                remotePath = remotePath.Replace("\"c, "/"c)

                Application.DoEvents()

                Try
                    Application.DoEvents()
                    ' The existence check uses the original list path, not uploadFile, so a file
                    ' deleted after listing is skipped without a log line.
                    If My.Computer.FileSystem.FileExists(CStr(_backup2Various1ListBox.Items(itemIndex))) Then
                        Try
                            ' Trace: "C:\Data\Sub\a.txt" becomes "C:\Data\Sub", then
                            ' "C:/Data/Sub", then "/Data/Sub" after the drive letter and colon are
                            ' removed.
                            remoteFolder = itemPath.Remove(itemPath.LastIndexOf("\"))
                            remoteFolder = remoteFolder.Replace("\"c, "/"c)
                            remoteFolder = remoteFolder.Remove(0, 2)
                            Try
                                ' The folder is created only when it differs from the one used for
                                ' the previous successful upload, and lastFolder is not reset
                                ' between source paths. A failed create is ignored so that the
                                ' upload can still try an existing folder.
                                If lastFolder <> remoteFolder Then
                                    cloud.CreateFolder(StringTable.ResolveString(-896964746) & backupFolder & remoteFolder)
                                End If
                            Catch ex As Exception

                            End Try
                            ' lastFolder is set only after a successful upload, so a failed upload
                            ' leaves the next file in that folder to try creating it again.
                            cloud.UploadFile(uploadFile, StringTable.ResolveString(-896964746) & backupFolder & remoteFolder)
                            lastFolder = remoteFolder
                            Invoke(New UiCallback(AddressOf AppendLogLine), jobName & StringTable.ResolveString(-896970619) & itemPath)
                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AppendLogLine), jobName & StringTable.ResolveString(-896973354))
                        End Try
                    End If

                    If My.Computer.FileSystem.DirectoryExists(CStr(_backup2Various1ListBox.Items(itemIndex))) Then
                        Try
                            remotePath = remotePath.Replace("\"c, "/"c)
                            ' The directory branch builds its remote path from the drive-stripped
                            ' item path, placed under the backup folder with the fixed prefix
                            ' inserted.
                            cloud.CreateFolder(StringTable.ResolveString(-896964746) & backupFolder & StringTable.ResolveString(-896958003) & remotePath)
                            Invoke(New UiCallback(AddressOf AppendLogLine), StringTable.ResolveString(-896958003) & remotePath & StringTable.ResolveString(-896961764))
                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AppendLogLine), jobName & StringTable.ResolveString(-896970691))
                        End Try
                    End If
                Catch ex As Exception
                    Invoke(New UiCallback(AddressOf AppendLogLine), jobName & StringTable.ResolveString(-896973507))
                End Try

                ' Cleanup runs whatever the upload result was: the encrypted output, the shadow
                ' copy and, with zip, the upload file are each deleted, and each delete error is
                ' ignored.
                If encryptFiles Then
                    Try
                        System.IO.File.Delete(uploadFile)
                    Catch ex As Exception

                    End Try
                End If

                Try
                    System.IO.File.Delete(shadowCopyFile)
                Catch ex As Exception

                End Try

                If zipFiles Then
                    Try
                        System.IO.File.Delete(uploadFile)
                    Catch ex As Exception

                    End Try
                End If

            Next

        End While

        ' Closed once all path rows are done; the cloud session is closed next, and the status is
        ' set to the same value used on the early exits.
        dataConnection.Close()

        relativeSourcePath = String.Empty
        relativeSourcePath = sourcePath.Remove(0, sourcePath.IndexOf("\") + 1)

        cloud.Close()
        Invoke(New UiCallback(AddressOf SetScheduleStatus), "A20")
        'Upload durchgeführt

        useHttpCall = False
        useHttpLogin = False
        httpUrl = String.Empty
        httpParameter1 = String.Empty
        httpParameter2 = String.Empty
        httpParameter3 = String.Empty

        ' A failure here shows the message and leaves both HTTP flags False, so no call is made.
        Try
            settingsConnection.Open()
            query = StringTable.ResolveString(-896958446)
            command = New System.Data.SqlServerCe.SqlCeCommand(query, settingsConnection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read
                If Not IsDBNull(reader(StringTable.ResolveString(-896932581))) Then
                    useHttpCall = CBool(reader(StringTable.ResolveString(-896932581)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932552))) Then
                    useHttpLogin = CBool(reader(StringTable.ResolveString(-896932552)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932593))) Then
                    httpUrl = CStr(reader(StringTable.ResolveString(-896932593)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932574))) Then
                    httpParameter1 = CStr(reader(StringTable.ResolveString(-896932574)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932526))) Then
                    httpParameter2 = CStr(reader(StringTable.ResolveString(-896932526)))
                End If
                If Not IsDBNull(reader(StringTable.ResolveString(-896932532))) Then
                    httpParameter3 = CStr(reader(StringTable.ResolveString(-896932532)))
                End If
            End While
            reader.Close()
            settingsConnection.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'URL einlesen und benutzen
        If useHttpCall Then
            webClient = New System.Net.WebClient()
            ' The configured URL is escaped and appended to a fixed prefix as one query value. The
            ' response is not checked, and an error here is not caught, so DoWork ends with that
            ' exception.
            response = webClient.DownloadString(StringTable.ResolveString(-896958429) & Uri.EscapeDataString(httpUrl))
        End If

        If useHttpLogin Then
            secondWebClient = New System.Net.WebClient()
            ' Each parameter is escaped on its own before being joined with fixed separators, e.g.
            ' "a b&c" becomes "a%20b%26c", so a parameter value cannot add fields of its own.
            secondResponse = secondWebClient.DownloadString(StringTable.ResolveString(-896958361) & Uri.EscapeDataString(httpParameter1) & StringTable.ResolveString(-896958043) & Uri.EscapeDataString(httpParameter2) & StringTable.ResolveString(-896957999) & Uri.EscapeDataString(httpParameter3))
        End If

        ' The worker stays busy one more minute after the calls, so IsBusy remains True and
        ' completion is raised only after this pause.
        System.Threading.Thread.Sleep(60000)

    End Sub

End Class
