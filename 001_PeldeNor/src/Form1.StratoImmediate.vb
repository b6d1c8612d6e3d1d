Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Net
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports Ionic.Zip

Partial Public Class Form1
    Inherits Form

#Region "BackgroundWorker1_DoWork"

    ''' <summary>
    ''' Runs the whole cloud backup on the background worker. It reads packing, encryption and
    ''' notification settings from the local SQL Server Compact database, opens a HiDrive connection
    ''' through SharpBox and walks every source folder. For each file it optionally zips and
    ''' encrypts it, uploads it, then deletes the temporary copies. Every UI change goes through
    ''' Me.Invoke, because this handler runs off the UI thread. Each exit path adds one to
    ''' BackupCounter.
    ''' </summary>
    Private Sub DoBackupWork2(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _worker7.DoWork
        ' The backup runs only when the Strato checkbox is ticked. Both paths of the Else branch
        ' leave the method, and only a pending cancellation also resets the UI and counts the run.
        If _stratoCheckBox.Checked Then
        Else
            If _worker7.CancellationPending Then
                Me.Invoke(New UiCallback(AddressOf UpdateProgress), "?")
                Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "?")
                Me.Invoke(New UiCallback(AddressOf UpdateStatusText), "?")
                Me.Invoke(New UiCallback(AddressOf ToggleButtons), "?")
                BackupCounter = BackupCounter + 1
                Exit Sub
            End If
            Exit Sub
        End If
        ' Resets the buttons, the progress bar, the file list and the status text before any
        ' database or network work starts.
        Me.Invoke(New UiCallback(AddressOf ToggleButtons), "?")
        Me.Invoke(New UiCallback(AddressOf UpdateProgress), "?")
        Me.Invoke(New UiCallback(AddressOf ClearStratoFiles), "?")
        Me.Invoke(New UiCallback(AddressOf UpdateStatusText), "?")
        ' Two connections open the same database file. The first serves the short settings reads.
        ' The second stays open across the whole folder loop below, so the first can be reused
        ' while the second still has an open reader.
        Dim database As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False;Password="""";")
        Dim database2 As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False;Password="""";")
        Dim sql As String
        Dim Folderroot As String = String.Empty
        Dim backuppodateipfad As String = String.Empty
        Dim remoteFolder As String = String.Empty
        Dim filenamewithoutpath As String = String.Empty
        Dim FolderName As String = String.Empty
        Dim UploadverschlZielpfad As String = String.Empty
        Dim encryptRijndael As Boolean = False
        Dim encryptDes As Boolean = False
        Dim encryptRc2 As Boolean = False
        Dim encryptTripleDes As Boolean = False
        Dim encryptionPassword As String = String.Empty
        Dim cloudPassword As String = String.Empty
        Dim cloudUser As String = String.Empty
        Dim encryptFiles As Boolean = False
        Dim fullfilename As String = String.Empty
        Dim targetfilename As String = String.Empty
        ' The executable's folder gets a trailing backslash so that subfolder and file names can
        ' be appended by plain concatenation.
        Dim appFolder As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        If Not appFolder.EndsWith("\") Then
            appFolder = appFolder & "\"
        End If
        Dim statusFile As String = appFolder & StringTable.ResolveString(-896957049)
        Dim currentBackupFolder As String = String.Empty
        ' DoEvents pumps the message loop of the calling thread. Here that is the worker thread,
        ' not the form's UI thread.
        Application.DoEvents()
        Dim packZip As Boolean = False
        Dim command As SqlCeCommand
        Dim reader As SqlCeDataReader
        Try
            sql = "SELECT * FROM tablebackupwhatstuff"
            database.Open()
            command = New SqlCeCommand(sql, database)
            command.ExecuteNonQuery()

            reader = command.ExecuteReader()

            ' Every row is read. A later row with a non-null value overwrites an earlier one, so
            ' the last non-null value of each column wins.
            Do While reader.Read()
                ' The flags are named by the mode they select below. The column names are used as
                ' they stand: cbspackedzip turns encryption on, directoreis holds the password,
                ' and nustrans, onlinev, cbsohneger and cbspfad pick Rijndael, DES, RC2 and
                ' TripleDES.
                If Not IsDBNull(reader.Item("cbspackedzip")) Then
                    encryptFiles = reader.Item("cbspackedzip")
                End If
                If Not IsDBNull(reader.Item("directoreis")) Then
                    encryptionPassword = reader.Item("directoreis")
                End If
                If Not IsDBNull(reader.Item("nustrans")) Then
                    encryptRijndael = reader.Item("nustrans")
                End If
                If Not IsDBNull(reader.Item("onlinev")) Then
                    encryptDes = reader.Item("onlinev")
                End If
                If Not IsDBNull(reader.Item("cbsohneger")) Then
                    encryptRc2 = reader.Item("cbsohneger")
                End If
                If Not IsDBNull(reader.Item("cbspfad")) Then
                    encryptTripleDes = reader.Item("cbspfad")
                End If
                If Not IsDBNull(reader.Item("systempackedzip")) Then
                    packZip = reader.Item("systempackedzip")
                End If

            Loop
            reader.Close()
            database.Close()


        Catch ex1 As Exception
            database.Close()
            Me.Invoke(New UiCallback(AddressOf AppendLog), ex1.Message)
            Me.Invoke(New UiCallback(AddressOf UpdateProgress), "?")
            Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "?")
            Me.Invoke(New UiCallback(AddressOf UpdateStatusText), "?")
            Me.Invoke(New UiCallback(AddressOf ToggleButtons), "?")
            BackupCounter = BackupCounter + 1
            Exit Sub
        End Try

        Try
            ' The cloud login comes from this table: directoreis fills cloudPassword and passwort
            ' fills cloudUser. Errors here are swallowed, so both keep their initial values and
            ' the HiDrive Open call below decides whether the run goes on.
            sql = "SELECT * FROM tablebackuponlinelizenz"
            database.Open()
            command = New SqlCeCommand(sql, database)
            command.ExecuteNonQuery()

            reader = command.ExecuteReader()

            Do While reader.Read()
                If Not IsDBNull(reader.Item("directoreis")) Then
                    cloudPassword = reader.Item("directoreis")
                End If
                If Not IsDBNull(reader.Item("passwort")) Then
                    cloudUser = reader.Item("passwort")
                End If
            Loop
            reader.Close()
            database.Close()


        Catch ex2 As Exception


        End Try

        'Datum
        Dim dateFolder As String
        ' Builds the folder name from the current time's text. Colons and slashes become dots and
        ' spaces become hyphens, so a value shaped like "d/m/y h:m:s" becomes "/d.m.y-h.m.s". The
        ' exact text depends on the current culture's date format.
        dateFolder = CStr(Now)
        dateFolder = dateFolder.Replace(":"c, "."c)
        dateFolder = dateFolder.Replace("/"c, "."c)
        dateFolder = "/" & dateFolder.Replace(" "c, "-"c)
        Dim useDateFolders As Boolean = False

        ' This read has no Try. A failure here leaves DoWork, and BackgroundWorker reports it
        ' through RunWorkerCompleted's Error.
        database2.Open()
        sql = "SELECT * FROM tablebackuponlinecontract"
        command = New SqlCeCommand(sql, database2)
        command.ExecuteNonQuery()
        reader = command.ExecuteReader()
        Do While reader.Read()
            If Not IsDBNull(reader.Item("cdate")) Then
                useDateFolders = reader.Item("cdate")
            End If
        Loop
        ' When the cdate setting is false, dateFolder is emptied. Uploads then go straight under
        ' the base remote path instead of into a new folder for each run.
        If useDateFolders = False Then
            dateFolder = String.Empty
        End If
        database2.Close()
        '//Datum

        Dim cloudhoster1 As New CloudStorage()
        Dim TestCredentials1 As New GenericNetworkCredentials()
        TestCredentials1.UserName = cloudUser
        TestCredentials1.Password = cloudPassword
        ' GetCloudConfigurationEasy builds the HiDrive configuration. Open then signs in with the
        ' user and password read above.
        Dim TestConfig1 As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.HiDrive, TestCredentials1)
        Try
            ' A failed sign-in is treated like a fatal settings error: the UI is reset, the run is
            ' counted and the method returns before any file is touched.
            cloudhoster1.Open(TestConfig1, TestCredentials1)
        Catch exweb As Exception
            Me.Invoke(New UiCallback(AddressOf AppendLog), "?")
            Me.Invoke(New UiCallback(AddressOf UpdateProgress), "?")
            Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "?")
            Me.Invoke(New UiCallback(AddressOf UpdateStatusText), "?")
            Me.Invoke(New UiCallback(AddressOf ToggleButtons), "?")
            BackupCounter = BackupCounter + 1

            Exit Sub

        End Try

        Dim lastCreatedFolder As String
        Dim folderSql As String
        Dim folderCommand As SqlCeCommand
        Dim fileCount As Long
        Dim index As Integer
        Dim tempfilename As String
        ' lastCreatedFolder remembers the remote folder used by the previous upload. Consecutive
        ' files from the same directory therefore skip a repeated CreateFolder call.
        lastCreatedFolder = String.Empty
        folderSql = "SELECT * FROM tablebackupwhatstuff"
        database2.Open()
        Try
        folderCommand = New SqlCeCommand(folderSql, database2)
        reader = folderCommand.ExecuteReader()

        ' Each row of tablebackupwhatstuff names one source folder in virfirst. If virfirst is
        ' null, the previous row's folder is processed again.
        Do While reader.Read()
            If Not IsDBNull(reader.Item("virfirst")) Then
                currentBackupFolder = reader.Item("virfirst")
            End If
            ' The list box is cleared for each source folder, because the inner loop below walks
            ' only the current folder's files.
            Me.Invoke(New UiCallback(AddressOf ClearStratoFiles), "?")
            fileCount = 0
            Try
                ' Counting enumerates the folder tree once. If the folder is missing or
                ' unreadable, the exception skips this row and moves on to the next one.
                fileCount = fileCount + My.Computer.FileSystem.GetFiles(currentBackupFolder, FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count
            Catch ex3 As Exception
                Continue Do
            End Try
            Me.Invoke(New UiCallback(AddressOf SetProgressMaximum), fileCount.ToString)

            ' The same tree is enumerated again to fill the list box, one Invoke call for each
            ' file. The list box then drives the index loop, and its Items count sets the loop's
            ' upper bound.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(currentBackupFolder, FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                Me.Invoke(New UiCallback(AddressOf AddStratoFile), foundFile)
            Next

            For index = 0 To _stratoListBox.Items.Count - 1
                Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), _stratoListBox.Items.Item(index))

                fullfilename = _stratoListBox.Items.Item(index).ToString
                ' Only the file name is kept, so every iteration writes into the same two folders
                ' under the executable's folder. The cleanup at the end of each iteration clears
                ' them for the next file.
                targetfilename = appFolder & StringTable.ResolveString(-896967720) & Path.GetFileName(fullfilename)
                tempfilename = appFolder & StringTable.ResolveString(-896967733) & Path.GetFileName(fullfilename)
                If Not Directory.Exists(appFolder & StringTable.ResolveString(-896967720)) Then
                    Directory.CreateDirectory(appFolder & StringTable.ResolveString(-896967720))
                End If
                If Not Directory.Exists(appFolder & StringTable.ResolveString(-896967733)) Then
                    Directory.CreateDirectory(appFolder & StringTable.ResolveString(-896967733))
                End If

                ' PathAccessible decides whether the file can be processed directly. If it returns
                ' False, the Else branch waits for a hand-off through shared files before it works
                ' on tempfilename.
                If PathAccessible(fullfilename) Then
                    ' Zipping writes targetfilename & ".zip" and makes that zip the new source.
                    ' The target name then gets the string-table suffix, so any encryption reads
                    ' the zip and writes a separate file.
                    If packZip = True Then
                        Using zip As ZipFile = New ZipFile
                            zip.AddFile(fullfilename)
                            zip.Save(targetfilename & ".zip")
                        End Using
                        fullfilename = targetfilename & ".zip"
                        targetfilename += StringTable.ResolveString(-896957476)
                    End If

                    Application.DoEvents()

                    If encryptFiles Then
                        Dim encryptor As FileEncryptor = New FileEncryptor
                        ' Each enabled mode is called in turn with the same source, target,
                        ' password and a 4096 buffer size. The order is Rijndael, DES, RC2, then
                        ' TripleDES.
                        If encryptRijndael = True Then
                            encryptor.EncryptFile(fullfilename, targetfilename, encryptionPassword, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If

                        If encryptDes = True Then
                            encryptor.EncryptFile(fullfilename, targetfilename, encryptionPassword, FileEncryptor.EncryptionMode.Des, 4096)
                        End If

                        If encryptRc2 = True Then
                            encryptor.EncryptFile(fullfilename, targetfilename, encryptionPassword, FileEncryptor.EncryptionMode.Rc2, 4096)
                        End If
                        If encryptTripleDes = True Then
                            encryptor.EncryptFile(fullfilename, targetfilename, encryptionPassword, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If

                        Application.DoEvents()
                    ElseIf packZip = True Then
                        Try
                            Rename(fullfilename, fullfilename & StringTable.ResolveString(-896958083))
                        Catch ex4 As Exception
                        End Try
                    Else
                        ' Neither zip nor encryption: the original source file itself is uploaded.
                        targetfilename = fullfilename
                    End If
                Else
                    ' Before the hand-off the worker pauses, then polls ReadCounter in 2971 ms
                    ' steps for as long as it returns 1.
                    System.Threading.Thread.Sleep(509)

                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf AppendLog), "?")
                        Do While ReadCounter() = 1
                            System.Threading.Thread.Sleep(2971)
                        Loop
                    End If
                    ' The counter label turns blue for the length of the hand-off and back to
                    ' black once it ends.
                    LogToDatabase("?")
                    Me.Invoke(New MethodInvoker(Sub() Form1BackupZahl.ForeColor = Color.Blue))
                    Dim pfad As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not pfad.EndsWith("\") Then
                        pfad = pfad & "\"
                    End If
                    ' The source path and the temp path are written as two lines to a file in the
                    ' common application data folder, replacing any earlier content.
                    Dim mypath As String = pfad & "Zählnummeraccess.txt"
                    Dim objWriter As New StreamWriter(mypath, False)
                    objWriter.WriteLine(fullfilename)
                    objWriter.WriteLine(tempfilename)
                    objWriter.Close()
                    mypath = pfad & "Zählnumme.txt"
                    Dim test As String = String.Empty
                    Try
                        ' Polls the second file once a second until its first line, split on CrLf,
                        ' equals the compared value. Read errors, such as a missing or locked
                        ' file, are swallowed and the poll is retried.
                        Do Until test = "?"
                            Try
                                Dim objReader As New StreamReader(mypath)
                                Dim inhalt As String
                                inhalt = objReader.ReadToEnd()
                                Dim strAryLines() As String
                                strAryLines = Split(inhalt, vbCrLf)
                                test = strAryLines(0)

                                objReader.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(1000)
                        Loop

                    Catch ex5 As Exception
                        MsgBox(ex5.Message)
                    End Try
                    Application.DoEvents()
                    ' The second file is overwritten with the same value, so the next file's
                    ' hand-off starts from a known content.
                    objWriter = New StreamWriter(mypath, False)
                    objWriter.WriteLine("?")
                    objWriter.Close()
                    Me.Invoke(New MethodInvoker(Sub() Form1BackupZahl.ForeColor = Color.Black))
                    LogToDatabase(0)
                    Application.DoEvents()

                    ' In this branch the temp copy is zipped instead of the source. The entry is
                    ' named after the original full path, the unzipped temp file is deleted, and
                    ' both the temp name and the target name get the suffix.
                    If packZip = True Then
                        Using zip As ZipFile = New ZipFile
                            zip.AddFile(tempfilename).FileName = _stratoListBox.Items.Item(index).ToString
                            zip.Save(tempfilename & StringTable.ResolveString(-896957476))
                        End Using
                        Try
                            File.Delete(tempfilename)
                        Catch ex6 As Exception
                        End Try
                        targetfilename = targetfilename & StringTable.ResolveString(-896957476)
                        tempfilename = tempfilename & StringTable.ResolveString(-896957476)
                        Application.DoEvents()
                    End If
                    ' Encryption now reads the temp file (zipped or not) and writes the target, in
                    ' the same mode order as above.
                    If encryptFiles Then
                        Dim encryptor As FileEncryptor = New FileEncryptor
                        If encryptRijndael = True Then
                            encryptor.EncryptFile(tempfilename, targetfilename, encryptionPassword, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If

                        If encryptDes = True Then
                            encryptor.EncryptFile(tempfilename, targetfilename, encryptionPassword, FileEncryptor.EncryptionMode.Des, 4096)
                        End If

                        If encryptRc2 = True Then
                            encryptor.EncryptFile(tempfilename, targetfilename, encryptionPassword, FileEncryptor.EncryptionMode.Rc2, 4096)
                        End If
                        If encryptTripleDes = True Then
                            encryptor.EncryptFile(tempfilename, targetfilename, encryptionPassword, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If

                        Application.DoEvents()

                    Else

                        ' Without encryption, the temp file, zipped or not, is what gets uploaded.
                        targetfilename = tempfilename

                    End If
                End If


                ' FolderName holds the original full source path. It decides the remote folder,
                ' not the path of the file that is uploaded.
                FolderName = _stratoListBox.Items.Item(index).ToString
                Try
                    ' Progress shows the zero-based list index. Errors from this UI update are
                    ' ignored.
                    Me.Invoke(New UiCallback(AddressOf UpdateProgress), index.ToString)
                Catch ex7 As Exception

                End Try

                ' On cancellation the temp file is deleted. The target is deleted only when zip or
                ' encryption made it, because in the plain case targetfilename is the user's own
                ' source file. Then the cloud connection is closed.
                If _worker7.CancellationPending = True Then ' Wenn der vollbackup abgebrochen wird
                    Me.Invoke(New UiCallback(AddressOf UpdateProgress), "?")
                    Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "?")
                    Me.Invoke(New UiCallback(AddressOf UpdateStatusText), "?")
                    BackupCounter = BackupCounter + 1
                    Try
                        File.Delete(tempfilename)
                    Catch ex8 As Exception
                    End Try
                    Try
                        If encryptFiles = True Or packZip = True Then File.Delete(targetfilename)
                    Catch ex9 As Exception
                    End Try
                    cloudhoster1.Close()
                    Exit Sub
                End If

                ' Strips the drive prefix and turns backslashes into slashes: "C:\Data\a.txt"
                ' becomes "Data/a.txt".
                filenamewithoutpath = FolderName.Remove(0, 3)
                filenamewithoutpath = filenamewithoutpath.Replace("\"c, "/"c)


                Application.DoEvents()

                Try
                    Application.DoEvents()
                    ' The existence test uses the original source path, so a source that vanished
                    ' during processing is not uploaded.
                    If My.Computer.FileSystem.FileExists(_stratoListBox.Items.Item(index)) Then
                        Try
                            ' Cuts off the file name, turns the separators into slashes and drops
                            ' the drive letter: "C:\Data\a.txt" gives "C:\Data", then "C:/Data",
                            ' then "/Data".
                            remoteFolder = FolderName.Remove(FolderName.LastIndexOf(IO.Path.DirectorySeparatorChar))
                            remoteFolder = remoteFolder.Replace("\"c, "/"c)
                            remoteFolder = remoteFolder.Remove(0, 2)
                            Try
                                ' CreateFolder runs only when the directory differs from the
                                ' previous upload's directory. Its errors are ignored, and the
                                ' upload is still tried.
                                If Not lastCreatedFolder = remoteFolder Then
                                    cloudhoster1.CreateFolder(StringTable.ResolveString(-896967926) & dateFolder & remoteFolder)
                                End If
                            Catch ex10 As Exception

                            End Try

                            ' The remote path is the string-table base, then the optional date
                            ' folder, then the source's directory below its drive. Upload errors
                            ' are logged without stopping the loop.
                            cloudhoster1.UploadFile(targetfilename, StringTable.ResolveString(-896967926) & dateFolder & remoteFolder)
                            lastCreatedFolder = remoteFolder
                            Me.Invoke(New UiCallback(AddressOf AppendLog), StringTable.ResolveString(-896967893) & FolderName)
                        Catch ex11 As Exception
                            Me.Invoke(New UiCallback(AddressOf AppendLog), StringTable.ResolveString(-896967819))
                        End Try

                    End If
                    ' A directory path in the list gets a matching remote folder under the same
                    ' base and date folder.
                    If My.Computer.FileSystem.DirectoryExists(_stratoListBox.Items.Item(index)) Then

                        Try
                            filenamewithoutpath = filenamewithoutpath.Replace("\"c, "/"c)
                            cloudhoster1.CreateFolder(StringTable.ResolveString(-896967926) & dateFolder & "/" & filenamewithoutpath)
                            Me.Invoke(New UiCallback(AddressOf AppendLog), "/" & filenamewithoutpath & StringTable.ResolveString(-896961764))
                        Catch ex12 As Exception
                            Me.Invoke(New UiCallback(AddressOf AppendLog), StringTable.ResolveString(-896968482))
                        End Try

                    End If
                Catch eze As Exception
                    Me.Invoke(New UiCallback(AddressOf AppendLog), "systemevor" & eze.Message)
                End Try

                ' Cleanup for each file: the encrypted output, the temp copy and the zip output
                ' are deleted, and each failure is ignored. In the plain case none of the
                ' conditional deletes runs, so the source stays untouched.
                If encryptFiles = True Then
                    Try
                        File.Delete(targetfilename)
                    Catch ex13 As Exception

                    End Try
                End If


                Try
                    File.Delete(tempfilename)
                Catch ex14 As Exception

                End Try

                If packZip = True Then
                    Try
                        File.Delete(targetfilename)
                    Catch ex15 As Exception
                    End Try
                End If


            Next


        Loop
        Catch exloop As Exception
            database2.Close()
            cloudhoster1.Close()
            Throw
        End Try
        database2.Close()


        Dim filenamenhierarchiebeibackups As String
        filenamenhierarchiebeibackups = String.Empty
        ' Drops everything up to and including the first backslash of the last processed folder:
        ' "C:\Data\Photos" becomes "Data\Photos".
        filenamenhierarchiebeibackups = currentBackupFolder.Remove(0, currentBackupFolder.IndexOf("\") + 1)

        ' The normal end: the UI is reset, the cloud session is closed, the buttons are restored
        ' and the run is counted before any notifications go out.
        Me.Invoke(New UiCallback(AddressOf UpdateProgress), "?")
        Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "?")
        Me.Invoke(New UiCallback(AddressOf UpdateStatusText), "?")
        cloudhoster1.Close()
        Me.Invoke(New UiCallback(AddressOf ToggleButtons), "?")
        BackupCounter = BackupCounter + 1

        Dim sendNotice As Boolean = False
        Dim sendReport As Boolean = False
        Dim noticeText As String = String.Empty
        Dim reportPart1 As String = String.Empty
        Dim reportPart2 As String = String.Empty
        Dim reportPart3 As String = String.Empty

        ' Notification settings are read with a query and column names from the string table. As
        ' with the other reads, the last non-null value of each column wins, and errors show a
        ' message box.
        Try
            database.Open()
            sql = StringTable.ResolveString(-896958446)
            command = New SqlCeCommand(sql, database)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            Do While reader.Read()
                If Not IsDBNull(reader.Item(StringTable.ResolveString(-896932581))) Then
                    sendNotice = reader.Item(StringTable.ResolveString(-896932581))
                End If
                If Not IsDBNull(reader.Item(StringTable.ResolveString(-896932552))) Then
                    sendReport = reader.Item(StringTable.ResolveString(-896932552))
                End If
                If Not IsDBNull(reader.Item(StringTable.ResolveString(-896932593))) Then
                    noticeText = reader.Item(StringTable.ResolveString(-896932593))
                End If
                If Not IsDBNull(reader.Item(StringTable.ResolveString(-896932574))) Then
                    reportPart1 = reader.Item(StringTable.ResolveString(-896932574))
                End If
                If Not IsDBNull(reader.Item(StringTable.ResolveString(-896932526))) Then
                    reportPart2 = reader.Item(StringTable.ResolveString(-896932526))
                End If
                If Not IsDBNull(reader.Item(StringTable.ResolveString(-896932532))) Then
                    reportPart3 = reader.Item(StringTable.ResolveString(-896932532))
                End If
            Loop

            reader.Close()
            database.Close()
        Catch ex16 As Exception
            MsgBox(ex16.Message)
        End Try

        ' DownloadString sends an HTTP GET to a base address from the string table, with the
        ' escaped notice text appended. Its exceptions are not caught here, so they reach
        ' BackgroundWorker's completion error.
        If sendNotice Then
            Dim noticeClient As New WebClient
            Dim noticeResponse As String
            noticeResponse = noticeClient.DownloadString(StringTable.ResolveString(-896958429) & Uri.EscapeDataString(noticeText))
        End If

        ' The report GET carries three escaped values joined by separators from the string table.
        ' Like the notice, it runs only after the backup has been counted as finished.
        If sendReport Then
            Dim reportClient As New WebClient
            Dim reportResponse As String
            reportResponse = reportClient.DownloadString(StringTable.ResolveString(-896958361) & Uri.EscapeDataString(reportPart1) & StringTable.ResolveString(-896958043) & Uri.EscapeDataString(reportPart2) & StringTable.ResolveString(-896957999) & Uri.EscapeDataString(reportPart3))
        End If

    End Sub

#End Region

End Class
