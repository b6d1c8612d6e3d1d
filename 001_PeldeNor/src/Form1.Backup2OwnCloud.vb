Imports System.IO
Imports Starksoft.Net.Ftp
Imports System.Net
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports AppLimit.CloudComputing.SharpBox.StorageProvider.BoxNet
Imports Ionic.Zip
Imports System.Data.SqlServerCe

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Copy File with Progress"


#End Region

    ''' <summary>
    ''' Runs on the background worker's thread, so every status, log and list change goes through
    ''' Me.Invoke. It reads the encryption, compression, server and date-folder settings from the
    ''' local SQL CE database and opens a WebDav storage. Then, for each configured source folder,
    ''' it lists the files and prepares each one as a zipped and/or encrypted staging copy, or
    ''' fetches it through a helper hand-off when the file is not accessible. It uploads each file
    ''' under a remote folder that mirrors its local path, deletes the work files, and finally sends
    ''' optional HTTP notifications.
    ''' </summary>
    Private Sub RunBackup23(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles _backup2OwnWorker.DoWork
        Dim serverAddress As String
        Dim command, fileCommand As SqlCeCommand
        Dim settingsConnection, connection As SqlCeConnection
        Dim sourcePath, targetPath, helperPath As String
        Dim useDes As Boolean
        Dim userName, password As String
        Dim encrypt, reportEnabled As Boolean
        Dim reportValue, lastFolder, encryptionKey, backupSource, relativeSource, itemPath As String
        Dim useTripleDes As Boolean
        Dim reader As SqlCeDataReader
        Dim useRijndael As Boolean
        Dim appFolder As String
        Dim messageEnabled As Boolean
        Dim messageValue2, messageValue1, messageValue3, remotePath, sql, fileSql, folderName, remoteFolder As String
        Dim useRc2 As Boolean
        Dim configuration As ICloudStorageConfiguration
        Dim credentials As GenericNetworkCredentials
        Dim storage As CloudStorage
        Dim serverUrl As String
        Dim useDateFolder As Boolean
        Dim uploadInfo, statusText, dateFolder As String
        Dim compress As Boolean
        Dim fileCount As Long
        Dim fileName, tempPath As String
        Dim i As Integer
        Dim encryptor As FileEncryptor
        Dim writer As StreamWriter
        Dim exchangeFile, content, dataFolder, state As String
        Dim exchangeReader As StreamReader
        Dim parts() As String
        Dim encryptor2 As FileEncryptor
        Dim response As String
        Dim client As WebClient
        Dim response2 As String
        Dim client2 As WebClient

        Me.Invoke(New UiCallback(AddressOf SetStatus), StringResolver.ResolveString(-896936294))
        ' Both connections use the same connection string built around datenbankpfad. connection
        ' holds the open source-list reader for the whole upload loop, so the final notification
        ' query runs on settingsConnection instead.
        settingsConnection = New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        connection = New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        uploadInfo = String.Empty
        folderName = String.Empty
        remoteFolder = String.Empty
        remotePath = String.Empty
        itemPath = String.Empty
        statusText = String.Empty
        useRijndael = False
        useDes = False
        useRc2 = False
        useTripleDes = False
        encryptionKey = String.Empty
        password = String.Empty
        userName = String.Empty
        encrypt = False
        sourcePath = String.Empty
        targetPath = String.Empty
        ' appFolder is the executable's directory, with a resolved suffix appended unless it is
        ' already there. The staging folders and the helper path are built by plain concatenation
        ' onto appFolder, so that suffix must be present.
        appFolder = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        If Not appFolder.EndsWith(StringResolver.ResolveString(-896954364)) Then
            appFolder &= StringResolver.ResolveString(-896954364)
        End If
        helperPath = appFolder & StringResolver.ResolveString(-896957049)
        backupSource = String.Empty
        Application.DoEvents()
        compress = False
        Try
            ' Each row overwrites only the flags that have a non-null value, so with several rows
            ' the last non-null value wins. With no rows every flag keeps its False or empty
            ' default, and files are uploaded without zipping or encryption.
            sql = StringResolver.ResolveString(-896957758)
            settingsConnection.Open()
            command = New SqlCeCommand(sql, settingsConnection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read()
                If Not IsDBNull(reader(StringResolver.ResolveString(-896928414))) Then
                    encrypt = CBool(reader(StringResolver.ResolveString(-896928414)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    encryptionKey = CStr(reader(StringResolver.ResolveString(-896927987)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896927950))) Then
                    useRijndael = CBool(reader(StringResolver.ResolveString(-896927950)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896927964))) Then
                    useDes = CBool(reader(StringResolver.ResolveString(-896927964)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896928537))) Then
                    useRc2 = CBool(reader(StringResolver.ResolveString(-896928537)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896927954))) Then
                    useTripleDes = CBool(reader(StringResolver.ResolveString(-896927954)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896927920))) Then
                    compress = CBool(reader(StringResolver.ResolveString(-896927920)))
                End If
            End While
            reader.Close()
            settingsConnection.Close()
        Catch ex As Exception
            ' Settings that can't be read stop the job before it uploads anything.
            settingsConnection.Close()
            Me.Invoke(New UiCallback(AddressOf AddLogEntry), ex.Message)
            Me.Invoke(New UiCallback(AddressOf SetStatus), StringResolver.ResolveString(-896950122))
            Exit Sub
        End Try
        serverAddress = String.Empty
        ' Unlike the first query, a failure here is swallowed. userName, password and
        ' serverAddress then stay empty, and the job stops later when the storage cannot be opened
        ' on the empty address.
        Try
            sql = StringResolver.ResolveString(-896955776)
            settingsConnection.Open()
            command = New SqlCeCommand(sql, settingsConnection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read()
                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    password = CStr(reader(StringResolver.ResolveString(-896927987)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896935130))) Then
                    userName = CStr(reader(StringResolver.ResolveString(-896935130)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896928010))) Then
                    serverAddress = CStr(reader(StringResolver.ResolveString(-896928010)))
                End If
            End While
            reader.Close()
            settingsConnection.Close()
        Catch ex As Exception
        End Try
        ' Builds a folder name from the current time in the current culture: colons and slashes
        ' become dots and spaces become dashes, so a value shaped like d/m/y h:m:s turns into
        ' d.m.y-h.m.s after the resolved prefix.
        dateFolder = CStr(Now)
        dateFolder = dateFolder.Replace(":"c, "."c)
        dateFolder = dateFolder.Replace("/"c, "."c)
        dateFolder = StringResolver.ResolveString(-896958003) & dateFolder.Replace(" "c, "-"c)
        useDateFolder = False
        ' No Try surrounds this query, so a failure here ends DoWork with the exception instead of
        ' logging it.
        connection.Open()
        sql = StringResolver.ResolveString(-896970407)
        command = New SqlCeCommand(sql, connection)
        command.ExecuteNonQuery()
        reader = command.ExecuteReader()
        While reader.Read()
            If Not IsDBNull(reader(StringResolver.ResolveString(-896925837))) Then
                useDateFolder = CBool(reader(StringResolver.ResolveString(-896925837)))
            End If
        End While
        ' With the flag off, dateFolder is empty and every upload path reduces to the resolved
        ' root plus the mirrored local folder, so runs write into the same remote tree.
        If Not useDateFolder Then
            dateFolder = String.Empty
        End If
        connection.Close()
        serverUrl = serverAddress
        storage = New CloudStorage()
        credentials = New GenericNetworkCredentials()
        credentials.UserName = userName
        credentials.Password = password
        Try
            ' Builds a WebDav configuration for serverUrl. New Uri throws on an empty or malformed
            ' address; that lands in the Catch, which logs and stops the job before any file is
            ' staged.
            configuration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(serverUrl))
            storage.Open(configuration, credentials)
        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringResolver.ResolveString(-896971113))
            Me.Invoke(New UiCallback(AddressOf SetStatus), StringResolver.ResolveString(-896950122))
            Exit Sub
        End Try
        ' lastFolder holds the remote folder of the last successful upload, so CreateFolder is
        ' attempted only when consecutive files sit in different folders.
        lastFolder = String.Empty
        fileSql = StringResolver.ResolveString(-896964297)
        connection.Open()
        fileCommand = New SqlCeCommand(fileSql, connection)
        reader = fileCommand.ExecuteReader()
        ' Each row names one source folder. backupSource is not reset per row, so a row with a
        ' null value processes the previous row's folder again.
        While reader.Read()
            If Not IsDBNull(reader(StringResolver.ResolveString(-896933764))) Then
                backupSource = CStr(reader(StringResolver.ResolveString(-896933764)))
            End If
            ' The list box is cleared and refilled for each source row, and the loop below walks
            ' it by index, so it serves as the work queue for the current source.
            Me.Invoke(New UiCallback(AddressOf ClearBackup2OwnFiles), StringResolver.ResolveString(-896950122))
            fileCount = 0
            Try
                fileCount += My.Computer.FileSystem.GetFiles(backupSource, FileIO.SearchOption.SearchAllSubDirectories, StringResolver.ResolveString(-896958327)).Count
            Catch ex As Exception
            End Try
            Try
            ' Searches all subdirectories with a resolved pattern. A missing or unreadable folder
            ' throws, and the empty Catch leaves the list as it is at that point; a folder that
            ' throws before any file is added uploads nothing.
            For Each fileName In My.Computer.FileSystem.GetFiles(backupSource, FileIO.SearchOption.SearchAllSubDirectories, StringResolver.ResolveString(-896958327))
                Me.Invoke(New UiCallback(AddressOf AddBackup2OwnFile), fileName)
            Next
            Catch ex As Exception
            End Try
            For i = 0 To _backup2OwnListBox.Items.Count - 1
                sourcePath = _backup2OwnListBox.Items(i).ToString()
                ' Both staging paths keep only the bare file name under two resolved folders in
                ' appFolder. Files with equal names from different folders therefore reuse the
                ' same staging path, one after the other, because each file is finished and
                ' cleaned up before the next.
                targetPath = appFolder & StringResolver.ResolveString(-896971067) & Path.GetFileName(sourcePath)
                tempPath = appFolder & StringResolver.ResolveString(-896971017) & Path.GetFileName(sourcePath)
                If Not Directory.Exists(appFolder & StringResolver.ResolveString(-896971067)) Then
                    Directory.CreateDirectory(appFolder & StringResolver.ResolveString(-896971067))
                End If
                If Not Directory.Exists(appFolder & StringResolver.ResolveString(-896971017)) Then
                    Directory.CreateDirectory(appFolder & StringResolver.ResolveString(-896971017))
                End If
                ' PathAccessible picks the route: an accessible file is prepared directly from its
                ' own path, otherwise its copy is obtained through the exchange-file hand-off in
                ' the Else branch.
                If PathAccessible(sourcePath) Then
                    ' Zips the source into a staging archive and makes that archive the new
                    ' sourcePath. Encryption then reads the archive, and targetPath gets the
                    ' resolved extension used for the uploaded file.
                    If compress Then
                        Using zip As New ZipFile()
                            zip.AddFile(sourcePath)
                            zip.Save(targetPath & StringResolver.ResolveString(-896958133))
                        End Using
                        sourcePath = targetPath & StringResolver.ResolveString(-896958133)
                        targetPath &= StringResolver.ResolveString(-896957476)
                    End If
                    Application.DoEvents()
                    ' Every enabled mode encrypts the same sourcePath into the same targetPath, so
                    ' the calls do not chain. With more than one flag set, the target is written
                    ' once per mode in the order Rijndael, DES, RC2, TripleDES.
                    If encrypt Then
                        encryptor = New FileEncryptor()
                        If useRijndael Then
                            encryptor.EncryptFile(sourcePath, targetPath, encryptionKey, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If useDes Then
                            encryptor.EncryptFile(sourcePath, targetPath, encryptionKey, FileEncryptor.EncryptionMode.Des, 4096)
                        End If
                        If useRc2 Then
                            encryptor.EncryptFile(sourcePath, targetPath, encryptionKey, FileEncryptor.EncryptionMode.Rc2, 4096)
                        End If
                        If useTripleDes Then
                            encryptor.EncryptFile(sourcePath, targetPath, encryptionKey, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If
                        Application.DoEvents()
                    ElseIf compress Then
                        Try
                            ' Compression without encryption renames the archive by appending a
                            ' resolved suffix; a failed rename is ignored and the job goes on.
                            Rename(sourcePath, sourcePath & StringResolver.ResolveString(-896958083))
                        Catch ex As Exception
                        End Try
                    Else
                        ' Without compression or encryption the original file itself is uploaded.
                        ' The cleanup deletes targetPath only under encrypt or compress, which
                        ' keeps this original from being deleted.
                        targetPath = sourcePath
                    End If
                Else
                    ' After a short pause the counter is checked. While ReadCounter returns 1, the
                    ' job logs once and then re-checks every 2971 ms, so this hand-off does not
                    ' begin until the value changes.
                    Threading.Thread.Sleep(509)
                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), serverAddress & StringResolver.ResolveString(-896969898))
                        While ReadCounter() = 1
                            Threading.Thread.Sleep(2971)
                        End While
                    End If
                    ' A resolved entry is logged and the status label turns blue for the duration
                    ' of the hand-off; after the wait the label is set back to black and 0 is
                    ' logged.
                    LogToDatabase(StringResolver.ResolveString(-896936294))
                    Invoke(New MethodInvoker(Sub() _statusInfoLabel.ForeColor = Color.Blue))
                    dataFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not dataFolder.EndsWith(StringResolver.ResolveString(-896954364)) Then
                        dataFolder &= StringResolver.ResolveString(-896954364)
                    End If
                    exchangeFile = dataFolder & StringResolver.ResolveString(-896971207)
                    ' The first exchange file in the common application-data folder is overwritten
                    ' with two lines: the inaccessible source path and the tempPath for its copy.
                    writer = New StreamWriter(exchangeFile, False)
                    writer.WriteLine(sourcePath)
                    writer.WriteLine(tempPath)
                    writer.Close()
                    exchangeFile = dataFolder & StringResolver.ResolveString(-896971224)
                    state = String.Empty
                    Try
                        ' Polls the second exchange file once per second. The content is split on
                        ' a resolved delimiter and the first field is compared with a resolved
                        ' value. A missing or locked file throws inside the inner Try and is
                        ' simply read again, and the loop has no time limit.
                        While state <> StringResolver.ResolveString(-896957660)
                            Try
                                exchangeReader = New StreamReader(exchangeFile)
                                content = exchangeReader.ReadToEnd()
                                parts = Split(content, StringResolver.ResolveString(-896954200))
                                state = parts(0)
                                exchangeReader.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            Threading.Thread.Sleep(1000)
                        End While
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                    Application.DoEvents()
                    ' Overwrites the same file with another resolved value after the wait. Without
                    ' this, the next inaccessible file would read the old matching state and leave
                    ' its wait at once.
                    writer = New StreamWriter(exchangeFile, False)
                    writer.WriteLine(StringResolver.ResolveString(-896957649))
                    writer.Close()
                    Invoke(New MethodInvoker(Sub() _statusInfoLabel.ForeColor = Color.Black))
                    LogToDatabase(CStr(0))
                    Application.DoEvents()
                    If compress Then
                        ' Zips the copy at tempPath into tempPath plus the resolved extension,
                        ' naming the entry after the full original list path. The raw copy is then
                        ' deleted, and both paths get the extension so that encryption reads the
                        ' archive and the cleanup removes it.
                        Using zip2 As New ZipFile()
                            zip2.AddFile(tempPath).FileName = _backup2OwnListBox.Items(i).ToString()
                            zip2.Save(tempPath & StringResolver.ResolveString(-896957476))
                        End Using
                        Try
                            File.Delete(tempPath)
                        Catch ex As Exception
                        End Try
                        targetPath &= StringResolver.ResolveString(-896957476)
                        tempPath &= StringResolver.ResolveString(-896957476)
                        Application.DoEvents()
                    End If
                    ' Encrypts the copy, zipped or not, into targetPath with the same per-mode
                    ' rule as the direct route. Without encryption, tempPath itself becomes the
                    ' file to upload.
                    If encrypt Then
                        encryptor2 = New FileEncryptor()
                        If useRijndael Then
                            encryptor2.EncryptFile(tempPath, targetPath, encryptionKey, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If useDes Then
                            encryptor2.EncryptFile(tempPath, targetPath, encryptionKey, FileEncryptor.EncryptionMode.Des, 4096)
                        End If
                        If useRc2 Then
                            encryptor2.EncryptFile(tempPath, targetPath, encryptionKey, FileEncryptor.EncryptionMode.Rc2, 4096)
                        End If
                        If useTripleDes Then
                            encryptor2.EncryptFile(tempPath, targetPath, encryptionKey, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If
                        Application.DoEvents()
                    Else
                        targetPath = tempPath
                    End If
                End If
                itemPath = _backup2OwnListBox.Items(i).ToString()
                ' Drops the first three characters, a drive prefix such as C:\ on a full local
                ' path, and switches to forward slashes, so C:\Data\a.txt becomes Data/a.txt. Only
                ' the directory branch uses remotePath.
                remotePath = itemPath.Remove(0, 3)
                remotePath = remotePath.Replace("\"c, "/"c)
                Application.DoEvents()
                Try
                    Application.DoEvents()
                    ' Existence is checked on the original list entry, not on the prepared
                    ' targetPath, so a file that vanished after listing is skipped without a log
                    ' entry while its staging files are still deleted.
                    If My.Computer.FileSystem.FileExists(CStr(_backup2OwnListBox.Items(i))) Then
                        Try
                            ' Cuts the item path at the last occurrence of the resolved string
                            ' also appended to appFolder, switches to forward slashes and drops
                            ' the first two characters, so a folder such as C:/Data/Sub ends as
                            ' /Data/Sub. Appended to the resolved root and dateFolder, it mirrors
                            ' the local tree on the server.
                            remoteFolder = itemPath.Remove(itemPath.LastIndexOf(StringResolver.ResolveString(-896954364)))
                            remoteFolder = remoteFolder.Replace("\"c, "/"c)
                            remoteFolder = remoteFolder.Remove(0, 2)
                            Try
                                ' Errors from CreateFolder are ignored, so the upload below is
                                ' still attempted.
                                If lastFolder <> remoteFolder Then
                                    storage.CreateFolder(StringResolver.ResolveString(-896964746) & dateFolder & remoteFolder)
                                End If
                            Catch ex As Exception
                            End Try
                            storage.UploadFile(targetPath, StringResolver.ResolveString(-896964746) & dateFolder & remoteFolder)
                            ' lastFolder changes only after a successful upload, so after a
                            ' failure the next file in the same folder tries CreateFolder again.
                            lastFolder = remoteFolder
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), serverAddress & StringResolver.ResolveString(-896970619) & itemPath)
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), serverAddress & StringResolver.ResolveString(-896973354))
                        End Try
                    End If
                    ' A list entry that is a directory only gets a remote folder, built from
                    ' remotePath under the root, dateFolder and a resolved prefix; nothing is
                    ' uploaded for it.
                    If My.Computer.FileSystem.DirectoryExists(CStr(_backup2OwnListBox.Items(i))) Then
                        Try
                            remotePath = remotePath.Replace("\"c, "/"c)
                            storage.CreateFolder(StringResolver.ResolveString(-896964746) & dateFolder & StringResolver.ResolveString(-896958003) & remotePath)
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringResolver.ResolveString(-896958003) & remotePath & StringResolver.ResolveString(-896961764))
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), serverAddress & StringResolver.ResolveString(-896970691))
                        End Try
                    End If
                Catch ex As Exception
                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), serverAddress & StringResolver.ResolveString(-896970368) & ex.Message)
                End Try
                ' targetPath is deleted only under encrypt or compress, because otherwise it is
                ' the original source or tempPath. tempPath is always deleted, which also removes
                ' the helper copy when it was uploaded directly. Every delete failure is ignored.
                If encrypt Then
                    Try
                        File.Delete(targetPath)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    File.Delete(tempPath)
                Catch ex As Exception
                End Try
                If compress Then
                    Try
                        File.Delete(targetPath)
                    Catch ex As Exception
                    End Try
                End If
            Next
        End While
        connection.Close()
        relativeSource = String.Empty
        relativeSource = backupSource.Remove(0, backupSource.IndexOf(StringResolver.ResolveString(-896954364)) + 1)
        ' The storage session stays open across all source rows and closes only after the last
        ' one.
        storage.Close()
        Me.Invoke(New UiCallback(AddressOf SetStatus), StringResolver.ResolveString(-896950122))
        reportEnabled = False
        messageEnabled = False
        reportValue = String.Empty
        messageValue1 = String.Empty
        messageValue2 = String.Empty
        messageValue3 = String.Empty
        Try
            settingsConnection.Open()
            ' Reads the notification settings with the same last-non-null-row rule as the earlier
            ' queries; a failure shows a message box and leaves both features off.
            sql = StringResolver.ResolveString(-896958446)
            command = New SqlCeCommand(sql, settingsConnection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read()
                If Not IsDBNull(reader(StringResolver.ResolveString(-896932581))) Then
                    reportEnabled = CBool(reader(StringResolver.ResolveString(-896932581)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896932552))) Then
                    messageEnabled = CBool(reader(StringResolver.ResolveString(-896932552)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896932593))) Then
                    reportValue = CStr(reader(StringResolver.ResolveString(-896932593)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896932574))) Then
                    messageValue1 = CStr(reader(StringResolver.ResolveString(-896932574)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896932526))) Then
                    messageValue2 = CStr(reader(StringResolver.ResolveString(-896932526)))
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896932532))) Then
                    messageValue3 = CStr(reader(StringResolver.ResolveString(-896932532)))
                End If
            End While
            reader.Close()
            settingsConnection.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Each enabled flag sends one HTTP GET. Every value goes through Uri.EscapeDataString
        ' before it is appended to a resolved prefix, and the response is not examined. A failing
        ' request ends DoWork with its exception, which BackgroundWorker hands to its completion
        ' event.
        If reportEnabled Then
            client = New WebClient()
            response = client.DownloadString(StringResolver.ResolveString(-896958429) & Uri.EscapeDataString(reportValue))
        End If
        If messageEnabled Then
            client2 = New WebClient()
            response2 = client2.DownloadString(StringResolver.ResolveString(-896958361) & Uri.EscapeDataString(messageValue1) & StringResolver.ResolveString(-896958043) & Uri.EscapeDataString(messageValue2) & StringResolver.ResolveString(-896957999) & Uri.EscapeDataString(messageValue3))
        End If
        ' DoWork sleeps 60 seconds before returning. During that time the worker still reports
        ' busy, so RunWorkerAsync cannot start another run.
        Threading.Thread.Sleep(60000)
    End Sub

    ''' <summary>
    ''' Mirrors the check box state into ceue, both when the user clicks and when code sets Checked.
    ''' </summary>
    Private Sub OnOptionFourCheckedChanged(sender As Object, e As EventArgs) Handles _eundeCheckBox.CheckedChanged
        If _eundeCheckBox.Checked Then
            ceue = True
        Else
            ceue = False
        End If
    End Sub

    ''' <summary>
    ''' OptionEightChecked follows _various1CheckBox in the same way.
    ''' </summary>
    Private Sub OnOptionOneCheckedChanged(sender As Object, e As EventArgs) Handles _various1CheckBox.CheckedChanged
        If _various1CheckBox.Checked Then
            OptionEightChecked = True
        Else
            OptionEightChecked = False
        End If
    End Sub

    ''' <summary>
    ''' OptionNineChecked follows _various2CheckBox in the same way.
    ''' </summary>
    Private Sub OnOptionTwoCheckedChanged(sender As Object, e As EventArgs) Handles _various2CheckBox.CheckedChanged
        If _various2CheckBox.Checked Then
            OptionNineChecked = True
        Else
            OptionNineChecked = False
        End If
    End Sub

    ''' <summary>
    ''' EnableImportIndex follows _ownCheckBox in the same way.
    ''' </summary>
    Private Sub OnOptionThreeCheckedChanged(sender As Object, e As EventArgs) Handles _ownCheckBox.CheckedChanged
        If _ownCheckBox.Checked Then
            EnableImportIndex = True
        Else
            EnableImportIndex = False
        End If
    End Sub

    ''' <summary>
    ''' Pings a resolved host with a 500 ms timeout; an exception leaves reachable False. Both
    ''' branches show the same balloon tip for 3500 ms, and only a successful ping also starts a
    ''' process with a resolved file name.
    ''' </summary>
    Private Sub CheckNetworkAndNotify(sender As Object, e As EventArgs) Handles _adButton.Click
        Dim reachable As Boolean
        Try
            reachable = My.Computer.Network.Ping(StringResolver.ResolveString(-896974188), 500)
        Catch ex As Exception
        End Try
        Dim proc As Process
        If reachable Then
            _trayIcon.ShowBalloonTip(3500, StringResolver.ResolveString(-896950051), StringResolver.ResolveString(-896974205), ToolTipIcon.None)
            proc = New Process()
            proc.StartInfo.FileName = StringResolver.ResolveString(-896974273)
            proc.Start()
        Else
            _trayIcon.ShowBalloonTip(3500, StringResolver.ResolveString(-896950051), StringResolver.ResolveString(-896974205), ToolTipIcon.None)
        End If
    End Sub

    Private Sub OnFirstViewClick(sender As Object, e As EventArgs) Handles _infoMenuItem.Click
        ' My.Forms returns the form's default instance, so repeated clicks show one form rather
        ' than opening new copies.
        My.Forms.Form11.Show()
    End Sub

    Private Sub OnSecondViewClick(sender As Object, e As EventArgs) Handles _donateMenuItem.Click
        My.Forms.werbung.Show()
    End Sub

    Private Sub OnFirstWebLinkClick(sender As Object, e As EventArgs) Handles _adPictureBox1.Click
        ' Each picture and link handler starts a process with its own resolved target and returns
        ' without waiting for it.
        Dim proc As New Process()
        proc.StartInfo.FileName = StringResolver.ResolveString(-896974217)
        proc.Start()
    End Sub

    Private Sub OnLinkLabelClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles _adLinkLabel.LinkClicked
        Dim proc As New Process()
        proc.StartInfo.FileName = StringResolver.ResolveString(-896953007)
        proc.Start()
    End Sub

    Private Sub OnSecondWebLinkClick(sender As Object, e As EventArgs) Handles _adPictureBox2.Click
        Dim proc As New Process()
        proc.StartInfo.FileName = StringResolver.ResolveString(-896973854)
        proc.Start()
    End Sub

    Private Sub OnThirdWebLinkClick(sender As Object, e As EventArgs) Handles _adPictureBox3.Click
        Dim proc As New Process()
        proc.StartInfo.FileName = StringResolver.ResolveString(-896974075)
        proc.Start()
    End Sub

    Private Sub OnFourthWebLinkClick(sender As Object, e As EventArgs) Handles _adPictureBox4.Click
        Dim proc As New Process()
        proc.StartInfo.FileName = StringResolver.ResolveString(-896973991)
        proc.Start()
    End Sub

End Class
