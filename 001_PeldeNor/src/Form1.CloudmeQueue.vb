Imports System.Data.SqlServerCe
Imports System.Threading
Imports System.IO
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports Ionic.Zip

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on _cloudmeWorker's thread and works through a queue of path changes stored in the SQL
    ''' CE database against CloudMe. After reading settings, reading credentials and logging in, it
    ''' reads the queue rows one by one. Each row's kind selects an upload, a delete or a rename in
    ''' the cloud, followed by a database update for that row. An upload may first be compressed and
    ''' encrypted into temporary files. All UI changes go through Invoke with UiCallback or
    ''' MethodInvoker delegates.
    ''' </summary>
    Private Sub BackupWorkerDoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles _cloudmeWorker.DoWork
        ' The worker pauses 135 ms before checking whether it should run at all.
        Thread.Sleep(135)
        ' Both conditions are evaluated, since And doesn't short-circuit. The run needs the ticked
        ' checkbox and _cloudmeWorkerLabel showing the value resolved from the same id that the
        ' exit paths pass to Blockcontrols. Otherwise the Else branch at the end cancels the
        ' worker.
        If _cloudmeCheckBox.Checked And _cloudmeWorkerLabel.Text = StringResolver.ResolveString(-896950122) Then
            ' Blockcontrols gets one resolved value here and the value from -896950122 on the
            ' login-failure, cancel and end paths, so these calls bracket the run.
            Invoke(CType(AddressOf Blockcontrols, UiCallback), New Object() {StringResolver.ResolveString(-896936294)})
            ' Backuppath is the folder of the running assembly, with a resolved suffix appended
            ' unless it already ends with it. It is the root of the two work folders made inside
            ' the loop.
            Dim Backuppath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            If Not Backuppath.EndsWith(StringResolver.ResolveString(-896954364)) Then Backuppath = Backuppath & StringResolver.ResolveString(-896954364)
            Dim Laufwerkbuchstabe As String = String.Empty
            Invoke(CType(AddressOf Clearlvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896936294)})
            ' The three connections share one connection string. Connection_Translation_Original
            ' carries the settings reads and then keeps the queue reader open through the whole
            ' loop, so per-row writes go through _Update and the row count through _Read.
            Dim Connection_Translation_Original As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
            Dim Connection_Translation_Original_Update As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
            Dim Connection_Translation_Original_Read As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))

            Backuppath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            If Not Backuppath.EndsWith(StringResolver.ResolveString(-896954364)) Then Backuppath = Backuppath & StringResolver.ResolveString(-896954364)
            Dim Backuppath_Complete As String = Backuppath & StringResolver.ResolveString(-896957049)
            Dim Path_Original As String = String.Empty
            Dim Temp_Filepath As String = String.Empty
            Dim Path_Current As String = String.Empty
            Dim Path_Old As String = String.Empty
            Dim Path_Original_Label As String = String.Empty
            Dim Author_ID As Long = 0
            Dim Path_Is_Dir As String = String.Empty
            Dim Projectname As String = String.Empty
            Dim UsingLaufwerkbuchstabe As String = String.Empty
            ' CInt throws when Label_Translation_Sourcedrive holds text that isn't a number, which
            ' ends DoWork before any setting is read.
            Dim Translation_Cancelled As Integer = CInt(Label_Translation_Sourcedrive.Text)
            Dim boolFull As Boolean = False
            Dim boolInc As Boolean = False
            Dim boolDif As Boolean = False
            Dim Backupmode_Differential_was_done_today As Boolean = False
            Dim Encryption_Password As String = String.Empty
            Dim Projectpassword As String = String.Empty
            Dim Projectuser As String = String.Empty
            Dim boolEncryption As Boolean = False
            Dim Shared_Folder As String = String.Empty
            Dim Path_Destination As String = String.Empty
            Dim Path_Only_Time As String = String.Empty
            Dim Path_Original_Current_Filename As String = String.Empty
            ' A cancel requested at this point ends the run after a one-second pause, before any
            ' connection or cloud session is opened.
            If _cloudmeWorker.CancellationPending = True Then
                Thread.Sleep(1000)
                Exit Sub
            End If

            Dim boolCompression As Boolean = False

            ' Settings come from the first resolved query, and a later row's non-null value
            ' overwrites an earlier one. A failure is shown in a message box, and the run goes on
            ' with the defaults of False and empty, so nothing is compressed or encrypted.
            Try
                Connection_Translation_Original.Open()
                Dim sql_json_Reader As String = StringResolver.ResolveString(-896955460)
                Dim sql_json As New SqlCeCommand(sql_json_Reader, Connection_Translation_Original)
                sql_json.ExecuteNonQuery()
                Dim Reader_sql_json As SqlCeDataReader = sql_json.ExecuteReader()
                Do While Reader_sql_json.Read
                    If IsDBNull(Reader_sql_json.Item(StringResolver.ResolveString(-896928713))) = False Then boolEncryption = CBool(Reader_sql_json.Item(StringResolver.ResolveString(-896928713)))
                    If IsDBNull(Reader_sql_json.Item(StringResolver.ResolveString(-896927987))) = False Then Encryption_Password = CStr(Reader_sql_json.Item(StringResolver.ResolveString(-896927987)))
                    ' The four Boolean columns read into boolFull, boolInc, boolDif and
                    ' Backupmode_Differential_was_done_today each pick one EncryptFile mode later.
                    ' boolCompression decides whether files are zipped first.
                    If IsDBNull(Reader_sql_json.Item(StringResolver.ResolveString(-896927950))) = False Then boolFull = CBool(Reader_sql_json.Item(StringResolver.ResolveString(-896927950)))
                    If IsDBNull(Reader_sql_json.Item(StringResolver.ResolveString(-896927964))) = False Then boolInc = CBool(Reader_sql_json.Item(StringResolver.ResolveString(-896927964)))
                    If IsDBNull(Reader_sql_json.Item(StringResolver.ResolveString(-896928537))) = False Then boolDif = CBool(Reader_sql_json.Item(StringResolver.ResolveString(-896928537)))
                    If IsDBNull(Reader_sql_json.Item(StringResolver.ResolveString(-896927954))) = False Then Backupmode_Differential_was_done_today = CBool(Reader_sql_json.Item(StringResolver.ResolveString(-896927954)))
                    If IsDBNull(Reader_sql_json.Item(StringResolver.ResolveString(-896927920))) = False Then boolCompression = CBool(Reader_sql_json.Item(StringResolver.ResolveString(-896927920)))
                Loop
                Reader_sql_json.Close()
                Connection_Translation_Original.Close()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' The CloudMe credentials come from a second query. Its password column id is the same
            ' one read as Encryption_Password above, but taken from this query's rows. Errors are
            ' dropped, leaving empty credentials for the login.
            Try
                Dim sql_json_Readerx As String = StringResolver.ResolveString(-896953996)
                Connection_Translation_Original.Open()
                Dim sql_jsonx As New SqlCeCommand(sql_json_Readerx, Connection_Translation_Original)
                sql_jsonx.ExecuteNonQuery()
                Dim Reader_sql_jsonx As SqlCeDataReader = sql_jsonx.ExecuteReader()
                Do While Reader_sql_jsonx.Read
                    If IsDBNull(Reader_sql_jsonx.Item(StringResolver.ResolveString(-896927987))) = False Then Projectpassword = CStr(Reader_sql_jsonx.Item(StringResolver.ResolveString(-896927987)))
                    If IsDBNull(Reader_sql_jsonx.Item(StringResolver.ResolveString(-896935130))) = False Then Projectuser = CStr(Reader_sql_jsonx.Item(StringResolver.ResolveString(-896935130)))

                Loop
                Reader_sql_jsonx.Close()
                Connection_Translation_Original.Close()
            Catch ex As Exception
                Exit Try
            End Try

            ' Builds the timestamp folder name: the current time as text, with colons and slashes
            ' turned into dots, spaces into dashes and a resolved prefix in front. A time part
            ' 14:07:09 becomes 14.07.09.
            Dim Temp_Curr_Date As String = CStr(Now)
            Temp_Curr_Date = Temp_Curr_Date.Replace(":"c, "."c)
            Temp_Curr_Date = Temp_Curr_Date.Replace("/"c, "."c)
            Temp_Curr_Date = StringResolver.ResolveString(-896958003) & Temp_Curr_Date.Replace(" "c, "-"c)


            ' A flag from a third query decides two things. When it is False, or no row has a
            ' non-null value, Temp_Curr_Date is emptied so uploads go without a timestamp folder,
            ' and the delete and rename failure messages further down are shown only in that case.
            ' No Try surrounds this block, so a database error propagates out of DoWork.
            Dim boolPath_Is_Existing_in_DB As Boolean = False
            Connection_Translation_Original_Update.Open()
            Dim sql_path_test As String = StringResolver.ResolveString(-896965000)
            Dim cmd_test As New SqlCeCommand(sql_path_test, Connection_Translation_Original_Update)
            cmd_test.ExecuteNonQuery()
            Dim Reader_testpath As SqlCeDataReader = cmd_test.ExecuteReader()
            Do While Reader_testpath.Read
                If IsDBNull(Reader_testpath.Item(StringResolver.ResolveString(-896925837))) = False Then boolPath_Is_Existing_in_DB = CBool(Reader_testpath.Item(StringResolver.ResolveString(-896925837)))
            Loop
            If boolPath_Is_Existing_in_DB = False Then
                Temp_Curr_Date = String.Empty
            End If
            Connection_Translation_Original_Update.Close()

            ' SharpBox opens a CloudMe session with Projectuser as user name and Projectpassword
            ' as password.
            Dim dropNetCloudService As New CloudStorage
            Dim gnc As New GenericNetworkCredentials
            gnc.UserName = Projectuser
            gnc.Password = Projectpassword
            Dim bdc As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.CloudMe, gnc)

            ' A failed login resets the display through four callbacks and ends the run before the
            ' queue is read.
            Try
                dropNetCloudService.Open(bdc, gnc)
            Catch ex As Exception
                Invoke(CType(AddressOf Blockcontrols, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
                Invoke(CType(AddressOf Updateprojectname, UiCallback), New Object() {StringResolver.ResolveString(-896949438)})
                Invoke(CType(AddressOf UpdateBackupText, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
                Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896965173)})
                Exit Sub
            End Try

            Dim x As Integer = 0
            Dim Pathcount As Integer = 0
            ' A scalar from a resolved count query becomes the progress maximum, and CInt turns a
            ' Nothing result into 0. The progress value is then set from a resolved value before
            ' the first row.
            Try
                Connection_Translation_Original_Read.Open()
                Dim sql_Count As String = StringResolver.ResolveString(-896965325)
                Dim cmd_count As New SqlCeCommand(sql_Count, Connection_Translation_Original_Read)
                cmd_count.ExecuteNonQuery()
                Pathcount = CInt(cmd_count.ExecuteScalar)
                Connection_Translation_Original_Read.Close()
                Invoke(CType(AddressOf Updatemaxwert, UiCallback), New Object() {Pathcount.ToString})
                Invoke(CType(AddressOf Updatevalue, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
                ' This is the main reader, and each row is one queued change carrying an ID, a
                ' current path, an old path and a kind. The fields are declared outside the loop,
                ' so a null column keeps the value from the previous row.
                Connection_Translation_Original.Open()
                Dim sql_total As String = StringResolver.ResolveString(-896965305)
                Dim cmd_ As New SqlCeCommand(sql_total, Connection_Translation_Original)
                cmd_.ExecuteNonQuery()
                Dim Reader_Translation As SqlCeDataReader = cmd_.ExecuteReader()
                Do While Reader_Translation.Read
                    If IsDBNull(Reader_Translation.Item(StringResolver.ResolveString(-896926666))) = False Then Author_ID = CLng(Reader_Translation.Item(StringResolver.ResolveString(-896926666)))
                    If IsDBNull(Reader_Translation.Item(StringResolver.ResolveString(-896933047))) = False Then
                        Path_Current = CStr(Reader_Translation.Item(StringResolver.ResolveString(-896933047)))
                        Path_Original = CStr(Reader_Translation.Item(StringResolver.ResolveString(-896933047)))
                    End If
                    If IsDBNull(Reader_Translation.Item(StringResolver.ResolveString(-896932993))) = False Then Path_Old = CStr(Reader_Translation.Item(StringResolver.ResolveString(-896932993)))
                    If IsDBNull(Reader_Translation.Item(StringResolver.ResolveString(-896933011))) = False Then Path_Is_Dir = CStr(Reader_Translation.Item(StringResolver.ResolveString(-896933011)))
                    If Not Path_Original = String.Empty Then
                        Invoke(CType(AddressOf Updateprojectname, UiCallback), New Object() {Path_Original})
                        Invoke(CType(AddressOf UpdateBackupText, UiCallback), New Object() {StringResolver.ResolveString(-896936294)})
                    End If
                    ' Path_Original_Current_Filename is Path_Original with one resolved substring
                    ' replaced by another. This form, not the raw path, is what the path-keyed SQL
                    ' statements at the end of the upload and delete branches embed.
                    Path_Original_Current_Filename = Path_Original
                    If Path_Original.Contains(StringResolver.ResolveString(-896958521)) Then Path_Original_Current_Filename = Path_Original.Replace(StringResolver.ResolveString(-896958521), StringResolver.ResolveString(-896958513))
                    ' A cancel seen before a row is worked on closes the reader and its
                    ' connection. It also deletes Path_Destination when encryption is on, restores
                    ' the controls and ends the run.
                    If _cloudmeWorker.CancellationPending = True Then
                        Thread.Sleep(1000)
                        Reader_Translation.Close()

                        Connection_Translation_Original.Close()

                        If boolEncryption = True Then
                            Try
                                File.Delete(Path_Destination)

                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                        Invoke(CType(AddressOf Blockcontrols, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
                        Exit Sub
                    End If
                    Application.DoEvents()
                    ' The progress value is x before it is incremented, so while the third row is
                    ' being worked on the bar shows 2.
                    Try
                        Invoke(CType(AddressOf Updatevalue, UiCallback), New Object() {x.ToString})
                    Catch ex As Exception
                        Exit Try
                    End Try

                    x += 1


                    ' Laufwerkbuchstabe keeps the full current path for the success message after
                    ' an upload.
                    Laufwerkbuchstabe = Path_Current

                    ' Path_Is_Dir picks the action, and each comparison with a resolved value sits
                    ' in its own If. Either of two values means upload, a third means delete and a
                    ' fourth means rename. A row matching none still goes through the shutdown,
                    ' cancel and cleanup steps after them.
                    If Path_Is_Dir = StringResolver.ResolveString(-896958474) Or Path_Is_Dir = StringResolver.ResolveString(-896958472) Then
                        ' Both work paths end in the source file name, each in its own resolved
                        ' subfolder of Backuppath. Path_Destination is the output that gets
                        ' uploaded, and Path_Only_Time is the path named in the hand-off below and
                        ' read back afterwards.
                        Shared_Folder = Path_Current
                        Path_Destination = Backuppath & StringResolver.ResolveString(-896964609) & Path.GetFileName(Shared_Folder)
                        Path_Only_Time = Backuppath & StringResolver.ResolveString(-896964631) & Path.GetFileName(Shared_Folder)

                        If Not System.IO.Directory.Exists(Backuppath & StringResolver.ResolveString(-896964609)) Then System.IO.Directory.CreateDirectory(Backuppath & StringResolver.ResolveString(-896964609))
                        If Not System.IO.Directory.Exists(Backuppath & StringResolver.ResolveString(-896964631)) Then System.IO.Directory.CreateDirectory(Backuppath & StringResolver.ResolveString(-896964631))
                        ' When PathAccessible returns True for the source, it is compressed and
                        ' encrypted here. Otherwise it is handed off through files, and the file
                        ' at Path_Only_Time is processed instead, in the same pattern as
                        ' RunBackup9.
                        If PathAccessible(Shared_Folder) Then

                            ' With compression, the source is zipped to Path_Destination plus one
                            ' resolved suffix, and that zip becomes the encryption input.
                            ' Path_Destination then takes a second resolved suffix as the
                            ' encrypted output.
                            If boolCompression = True Then
                                Using zip_ As New ZipFile
                                    zip_.AddFile(Shared_Folder)
                                    zip_.Save(Path_Destination & StringResolver.ResolveString(-896958133))
                                End Using
                                Shared_Folder = Path_Destination & StringResolver.ResolveString(-896958133)
                                Path_Destination = Path_Destination & StringResolver.ResolveString(-896957476)
                            End If
                            Application.DoEvents()
                            ' Each set flag runs one more EncryptFile from Shared_Folder into the
                            ' same Path_Destination with Encryption_Password, in the order AES256,
                            ' ZipCrypto, TripleDESAgfa, None.
                            If boolEncryption = True Then
                                Dim sevenolib As New FileEncryptor

                                If boolFull = True Then sevenolib.EncryptFile(Shared_Folder, Path_Destination, Encryption_Password, FileEncryptor.EncryptionMode.AES256, 4096)
                                If boolInc = True Then sevenolib.EncryptFile(Shared_Folder, Path_Destination, Encryption_Password, FileEncryptor.EncryptionMode.ZipCrypto, 4096)
                                If boolDif = True Then sevenolib.EncryptFile(Shared_Folder, Path_Destination, Encryption_Password, FileEncryptor.EncryptionMode.TripleDESAgfa, 4096)
                                If Backupmode_Differential_was_done_today = True Then sevenolib.EncryptFile(Shared_Folder, Path_Destination, Encryption_Password, FileEncryptor.EncryptionMode.None, 4096)
                                Application.DoEvents()
                            Else
                                ' Without encryption, a compressed file is renamed with a third
                                ' resolved suffix. Without compression, Path_Destination becomes
                                ' the source itself, which is why the cleanup deletes
                                ' Path_Destination only when encryption or compression is on.
                                If boolCompression = True Then
                                    Try
                                        Rename(Shared_Folder, Shared_Folder & StringResolver.ResolveString(-896958083))
                                    Catch ex As Exception
                                        MsgBox(ex.Message)
                                    End Try

                                Else
                                    Path_Destination = Shared_Folder
                                End If
                            End If

                        Else
                            ' When ReadCounter returns 1, a message is shown and the worker sleeps
                            ' 7827 ms. It then checks again every 2709 ms until ReadCounter
                            ' returns something else.
                            If ReadCounter() = 1 Then
                                Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896964860)})
                                Thread.Sleep(7827)
                                Do While ReadCounter() = 1
                                    Thread.Sleep(2709)
                                Loop
                            End If
                            LogToDatabase(StringResolver.ResolveString(-896936294))
                            Invoke(New MethodInvoker(Sub() _cloudmeInfoLabel.ForeColor = Color.Blue))

                            ' The hand-off runs only when the source exists as a file. A resolved
                            ' file in the common application data folder gets the source path and
                            ' Path_Only_Time on two lines. Then a second resolved status file is
                            ' polled once a second until the first piece of its text, split at a
                            ' resolved separator, equals a resolved value. A read error only means
                            ' another round, and the wait has no time limit.
                            If File.Exists(Shared_Folder) Then

                                Dim OnlineBackupStartPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                                If Not OnlineBackupStartPath.EndsWith(StringResolver.ResolveString(-896954364)) Then OnlineBackupStartPath = OnlineBackupStartPath & StringResolver.ResolveString(-896954364)
                                Dim OnlineBackupStartPathDestination As String = OnlineBackupStartPath & StringResolver.ResolveString(-896964822)
                                Dim OnlineBackupStartWriter As New StreamWriter(OnlineBackupStartPathDestination, False)
                                OnlineBackupStartWriter.WriteLine(Shared_Folder)
                                OnlineBackupStartWriter.WriteLine(Path_Only_Time)
                                OnlineBackupStartWriter.Close()
                                OnlineBackupStartPathDestination = OnlineBackupStartPath & StringResolver.ResolveString(-896964795)
                                Dim First_Char As String = String.Empty
                                Try
                                    Do Until First_Char = StringResolver.ResolveString(-896957660)
                                        Try
                                            Dim reader_OnlineBackupStartInfo As New StreamReader(OnlineBackupStartPathDestination)
                                            Dim OnlineBackupStartReadout As String = reader_OnlineBackupStartInfo.ReadToEnd()
                                            Dim List_Ob As String() = Split(OnlineBackupStartReadout, StringResolver.ResolveString(-896954200))
                                            First_Char = List_Ob(0)
                                            reader_OnlineBackupStartInfo.Close()
                                        Catch
                                        End Try
                                        System.Windows.Forms.Application.DoEvents()
                                        System.Threading.Thread.Sleep(1000)
                                    Loop

                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                                ' After the wait, another resolved value is written over the
                                ' status file.
                                System.Windows.Forms.Application.DoEvents()
                                OnlineBackupStartWriter = New StreamWriter(OnlineBackupStartPathDestination, False)
                                OnlineBackupStartWriter.WriteLine(StringResolver.ResolveString(-896957649))
                                OnlineBackupStartWriter.Close()
                            End If

                            Invoke(New MethodInvoker(Sub() _cloudmeInfoLabel.ForeColor = Color.Black))
                            LogToDatabase(StringResolver.ResolveString(-896950122))
                            Application.DoEvents()
                            ' With compression, the file at Path_Only_Time is zipped under an
                            ' entry named after the full current path and saved with the second
                            ' resolved suffix. The unzipped file is deleted, and both
                            ' Path_Destination and Path_Only_Time take that suffix.
                            If boolCompression = True Then
                                Dim zip2 As New ZipFile
                                Using (zip2)

                                    zip2.AddFile(Path_Only_Time).FileName = (Path_Current)

                                    zip2.Save(Path_Only_Time & StringResolver.ResolveString(-896957476))

                                End Using
                                Try
                                    File.Delete(Path_Only_Time)
                                Catch ex As Exception
                                    Exit Try
                                End Try

                                Path_Destination = Path_Destination & StringResolver.ResolveString(-896957476)
                                Path_Only_Time = Path_Only_Time & StringResolver.ResolveString(-896957476)
                                Application.DoEvents()
                            End If

                            ' Uses the same cipher choice as above but reads Path_Only_Time.
                            ' Without encryption, Path_Only_Time itself is uploaded.
                            If boolEncryption = True Then
                                Dim sevenolib As New FileEncryptor

                                If boolFull = True Then sevenolib.EncryptFile(Path_Only_Time, Path_Destination, Encryption_Password, FileEncryptor.EncryptionMode.AES256, 4096)
                                If boolInc = True Then sevenolib.EncryptFile(Path_Only_Time, Path_Destination, Encryption_Password, FileEncryptor.EncryptionMode.ZipCrypto, 4096)
                                If boolDif = True Then sevenolib.EncryptFile(Path_Only_Time, Path_Destination, Encryption_Password, FileEncryptor.EncryptionMode.TripleDESAgfa, 4096)
                                If Backupmode_Differential_was_done_today = True Then sevenolib.EncryptFile(Path_Only_Time, Path_Destination, Encryption_Password, FileEncryptor.EncryptionMode.None, 4096)
                                Application.DoEvents()
                            Else
                                Path_Destination = Path_Only_Time

                            End If
                        End If
                        Try
                            ' Projectname drops the first three characters of the current path and
                            ' uses forward slashes, so C:\Data\a.txt gives Data/a.txt.
                            Projectname = Path_Current.Remove(0, 3)
                            Projectname = Projectname.Replace("\"c, "/"c)

                            Invoke(CType(AddressOf Updateprojectname, UiCallback), New Object() {Path_Original_Label & Projectname})

                            Try
                                Application.DoEvents()
                                ' The upload happens only when Path_Destination exists. The cloud
                                ' folder is Path_Current cut at the last occurrence of the
                                ' resolved value also appended to Backuppath, with forward slashes
                                ' and its first two characters dropped, after a resolved prefix
                                ' and the timestamp. Unlike RunBackup9, a failure in CreateFolder
                                ' or UploadFile ends the whole run: the encrypted temporary is
                                ' deleted, the display is reset and the method returns.
                                If My.Computer.FileSystem.FileExists(Path_Destination) = True Then
                                    Try
                                        Dim dropNetCloudServiceFile1 As String = Path_Current.Remove(Path_Current.LastIndexOf(StringResolver.ResolveString(-896954364)))
                                        dropNetCloudServiceFile1 = dropNetCloudServiceFile1.Replace("\"c, "/"c)
                                        dropNetCloudServiceFile1 = dropNetCloudServiceFile1.Remove(0, 2)
                                        dropNetCloudService.CreateFolder(StringResolver.ResolveString(-896964746) & Temp_Curr_Date & dropNetCloudServiceFile1)
                                        dropNetCloudService.UploadFile(Path_Destination, StringResolver.ResolveString(-896964746) & Temp_Curr_Date & dropNetCloudServiceFile1)
                                        Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896964754) & Laufwerkbuchstabe})
                                    Catch ex As Exception
                                        Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896965268)})
                                        If boolEncryption = True Then
                                            Try
                                                File.Delete(Path_Destination)
                                            Catch ex2 As Exception
                                                Exit Try
                                            End Try

                                        End If
                                        Invoke(CType(AddressOf Blockcontrols, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
                                        Invoke(CType(AddressOf Updateprojectname, UiCallback), New Object() {StringResolver.ResolveString(-896949438)})
                                        Exit Sub
                                    End Try

                                End If
                                ' For a directory, only a cloud folder named after the timestamp
                                ' and Projectname is created, and a failure is only reported.
                                If My.Computer.FileSystem.DirectoryExists(Path_Current) = True Then
                                    Try

                                        Projectname = Projectname.Replace("\"c, "/"c)
                                        dropNetCloudService.CreateFolder(StringResolver.ResolveString(-896958003) & Temp_Curr_Date & Projectname)
                                    Catch ex As Exception
                                        Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896965942)})
                                    End Try
                                End If
                            Catch ex As Exception
                                Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896966073) & ex.Message})
                            End Try

                            Application.DoEvents()
                            Try

                                ' After the upload, the row is marked by a resolved statement
                                ' keyed by Path_Original_Current_Filename, and a second statement
                                ' adds the source's last write time, whose failure is ignored. If
                                ' the first statement fails, the connection is closed, the error
                                ' is reported and the loop goes on.
                                Connection_Translation_Original_Update.Open()
                                Dim sql_update_Path As String = StringResolver.ResolveString(-896966038) & Path_Original_Current_Filename & StringResolver.ResolveString(-896959489)
                                Dim cmd_update_Path As New SqlCeCommand(sql_update_Path, Connection_Translation_Original_Update)
                                cmd_update_Path.ExecuteNonQuery()
                                Try
                                    sql_update_Path = StringResolver.ResolveString(-896959335) & Path_Original_Current_Filename & StringResolver.ResolveString(-896959276) & CStr(File.GetLastWriteTime(Path_Original)) & StringResolver.ResolveString(-896959271)
                                    cmd_update_Path = New SqlCeCommand(sql_update_Path, Connection_Translation_Original_Update)
                                    cmd_update_Path.ExecuteNonQuery()
                                Catch ex As Exception
                                    Exit Try
                                End Try

                                Connection_Translation_Original_Update.Close()

                            Catch ex As Exception
                                Connection_Translation_Original_Update.Close()
                                Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896961110) & ex.Message})
                            End Try
                        Catch ex As Exception
                            Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896958474) & ex.Message})
                        End Try

                    End If
                    If Path_Is_Dir = StringResolver.ResolveString(-896959240) Then
                        Try

                            ' The cloud entry to delete is built from a resolved prefix,
                            ' Path_Original_Label and the current path minus its first three
                            ' characters, with slashes, under a second resolved prefix. A failed
                            ' delete is reported only while the third query's flag is False.
                            Projectname = Path_Current.Remove(0, 3)
                            Invoke(CType(AddressOf Updateprojectname, UiCallback), New Object() {Path_Original_Label & Projectname})
                            Dim dropNetCloudServiceFile As String = StringResolver.ResolveString(-896958003) & Path_Original_Label & Projectname
                            dropNetCloudServiceFile = dropNetCloudServiceFile.Replace("\"c, "/"c)
                            Application.DoEvents()
                            Try
                                dropNetCloudService.DeleteFileSystemEntry(StringResolver.ResolveString(-896964746) & dropNetCloudServiceFile)
                                Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896965728) & dropNetCloudServiceFile & StringResolver.ResolveString(-896961073)})
                            Catch ex As Exception
                                If Not boolPath_Is_Existing_in_DB Then Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896965680) & ex.Message})
                            End Try
                        Catch ex As Exception
                            Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896965637) & ex.Message})
                        End Try
                        ' The row is then updated by a statement keyed on
                        ' Path_Original_Current_Filename, whether or not the cloud delete worked.
                        Try
                            Connection_Translation_Original_Update.Open()
                            Dim sql_update_Path As String = StringResolver.ResolveString(-896965885) & Path_Original_Current_Filename & StringResolver.ResolveString(-896959052)
                            Dim cmd_update_Path As New SqlCeCommand(sql_update_Path, Connection_Translation_Original_Update)
                            cmd_update_Path.ExecuteNonQuery()
                            Connection_Translation_Original_Update.Close()
                        Catch ex As Exception
                            Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896965794) & ex.Message})
                        End Try

                    End If

                    If Path_Is_Dir = StringResolver.ResolveString(-896959013) Then

                        Try
                            ' The cloud entry is found by the old path minus its first three
                            ' characters. It is renamed to Projectname, which is the part of the
                            ' current path after the last occurrence of the resolved value also
                            ' used as Backuppath's suffix.
                            UsingLaufwerkbuchstabe = Path_Old.Remove(0, 3)
                            Projectname = Path_Current.Remove(0, 3)
                            Projectname = Projectname.Remove(0, Projectname.LastIndexOf(StringResolver.ResolveString(-896954364)) + 1)
                            Dim dropNetCloudServiceFile As String = StringResolver.ResolveString(-896958003) & Path_Original_Label & UsingLaufwerkbuchstabe


                            dropNetCloudServiceFile = dropNetCloudServiceFile.Replace("\"c, "/"c)
                            Invoke(CType(AddressOf Updateprojectname, UiCallback), New Object() {Path_Original_Label & UsingLaufwerkbuchstabe})
                            Application.DoEvents()
                            ' Both branches make the same rename call and success message and
                            ' differ only in the resolved failure text. That text is again shown
                            ' only while the third query's flag is False.
                            If My.Computer.FileSystem.FileExists(Path_Original_Label & UsingLaufwerkbuchstabe) = True Then
                                Try
                                    dropNetCloudService.RenameFileSystemEntry(StringResolver.ResolveString(-896964746) & dropNetCloudServiceFile, Projectname)
                                    Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896965775) & Projectname})
                                Catch ex As Exception
                                    If Not boolPath_Is_Existing_in_DB Then Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896966512) & ex.Message})
                                End Try
                            Else
                                Try
                                    dropNetCloudService.RenameFileSystemEntry(StringResolver.ResolveString(-896964746) & dropNetCloudServiceFile, Projectname)
                                    Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896965775) & Projectname})
                                Catch ex As Exception
                                    If Not boolPath_Is_Existing_in_DB Then Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896966494) & ex.Message})
                                End Try


                            End If

                        Catch ex As Exception
                            Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896966406) & ex.Message})

                        End Try
                        Try
                            Application.DoEvents()
                            ' The rename row is updated by a statement keyed on Author_ID rather
                            ' than on the path.
                            Try
                                Connection_Translation_Original_Update.Open()
                                Dim sql_update_Path As String = StringResolver.ResolveString(-896966641) & CStr(Author_ID) & String.Empty
                                Dim cmd_update_Path As New SqlCeCommand(sql_update_Path, Connection_Translation_Original_Update)
                                cmd_update_Path.ExecuteNonQuery()
                                Connection_Translation_Original_Update.Close()
                            Catch ex As Exception
                                Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {ex.Message})
                            End Try

                        Catch ex As Exception
                            Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {StringResolver.ResolveString(-896959812) & ex.Message})
                        End Try

                    End If

                    ' Checked after each row. When Shut_Down_Actions shows the value resolved from
                    ' the id also passed to Blockcontrols at the start, one more resolved
                    ' statement runs and Load_Original_Settings is called on the UI thread. The
                    ' method then returns, so the queue stops after the current row.
                    If Shut_Down_Actions.Text = StringResolver.ResolveString(-896936294) Then
                        Try


                            Connection_Translation_Original_Update.Open()
                            Dim sql_update_Path As String = StringResolver.ResolveString(-896955424)

                            Dim cmd_update_Path As New SqlCeCommand(sql_update_Path, Connection_Translation_Original_Update)
                            cmd_update_Path.ExecuteNonQuery()
                            Connection_Translation_Original_Update.Close()
                        Catch ex As Exception
                            Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {ex.Message})
                        End Try

                        Invoke(CType(AddressOf Load_Original_Settings, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})

                        Exit Sub

                    End If

                    ' A cancel seen after the row has been worked on also resets the project name
                    ' and backup text. It comes before this row's cleanup, so only an encrypted
                    ' Path_Destination is removed.
                    If _cloudmeWorker.CancellationPending = True Then
                        Thread.Sleep(1000)
                        Reader_Translation.Close()

                        Connection_Translation_Original.Close()

                        If boolEncryption = True Then
                            Try
                                File.Delete(Path_Destination)
                            Catch ex As Exception
                                Exit Try
                            End Try

                        End If
                        Invoke(CType(AddressOf Blockcontrols, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
                        Invoke(CType(AddressOf Updateprojectname, UiCallback), New Object() {StringResolver.ResolveString(-896949438)})
                        Invoke(CType(AddressOf UpdateBackupText, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
                        Exit Sub
                    End If
                    ' Each cleanup step ignores its own failure: the encrypted output, the file at
                    ' Path_Only_Time and, with compression, the zipped output are deleted. Without
                    ' encryption or compression, Path_Destination is the source file and stays.
                    If boolEncryption = True Then
                        Try
                            File.Delete(Path_Destination)
                        Catch ex As Exception
                            Exit Try
                        End Try

                    End If

                    Try
                        File.Delete(Path_Only_Time)
                    Catch ex As Exception
                        Exit Try
                    End Try

                    If boolCompression = True Then
                        Try
                            File.Delete(Path_Destination)
                        Catch ex As Exception
                            Exit Try
                        End Try

                    End If

                Loop
                ' After the last row, the reader and its connection close.
                Reader_Translation.Close()
                Connection_Translation_Original.Close()

            Catch ex As Exception
                Invoke(CType(AddressOf Blockcontrols, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
                Invoke(CType(AddressOf Updateprojectname, UiCallback), New Object() {StringResolver.ResolveString(-896949438)})
                Invoke(CType(AddressOf Updatelvmessage, UiCallback), New Object() {ex.Message})
                dropNetCloudService.Close()
            End Try
            ' These closing steps reset the project name and controls, close the CloudMe session
            ' and reset the backup text and progress value.
            Try
                Invoke(CType(AddressOf Updateprojectname, UiCallback), New Object() {StringResolver.ResolveString(-896949438)})
                Invoke(CType(AddressOf Blockcontrols, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            dropNetCloudService.Close()
            Invoke(CType(AddressOf UpdateBackupText, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
            Invoke(CType(AddressOf Updatevalue, UiCallback), New Object() {StringResolver.ResolveString(-896950122)})
        Else
            ' When the checkbox is off or the label doesn't match, the worker requests its own
            ' cancellation, which sets CancellationPending, and the method ends.
            _cloudmeWorker.CancelAsync()
            If _cloudmeWorker.CancellationPending = True Then
                Exit Sub
            End If
        End If

    End Sub


End Class
