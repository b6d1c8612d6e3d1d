Imports System.ComponentModel
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Threading.Thread
Imports Ionic.Zip
Imports AppLimit.CloudComputing.SharpBox

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Handler for _eundeWorker's DoWork event, so it runs off the UI thread and every control
    ''' update goes through Me.Invoke with a UiCallback. It loads settings and cloud credentials
    ''' from the local SQL CE database, opens the CloudMe storage, then walks the queue rows one at
    ''' a time. For each row it uploads (optionally zipped and encrypted), deletes or renames the
    ''' remote entry according to the row's action, then records the result back in the database.
    ''' </summary>
    Private Sub RunBackup19(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles _eundeWorker.DoWork
        ' A short pause before the gate check below; nothing else happens before it.
        Sleep(135)
        ' Work goes on only when the checkbox is ticked and the worker label shows the expected
        ' resolved text. The empty Then branch falls through to the work below. `And` is not
        ' short-circuiting, so both controls are read on this worker thread every time.
        If _eundeCheckBox.Checked And _eundeWorkerLabel.Text = StringResolver.ResolveString(-896950122) Then

        Else
            ' Any other state requests cancellation of this same worker. Whatever
            ' CancellationPending reports, the handler returns here without opening the database
            ' or the storage.
            _eundeWorker.CancelAsync()
            If _eundeWorker.CancellationPending Then
                Exit Sub
            End If
            Exit Sub
        End If

        ' Button text is changed through Invoke because a BackgroundWorker's DoWork thread must
        ' not touch controls directly.
        Me.Invoke(New UiCallback(AddressOf setbuttontext), StringResolver.ResolveString(-896936294))
        ' Directory of the running assembly. It is the base for the two temporary working
        ' subfolders that are created per row below.
        Dim applicationdata As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' Append a trailing slash if necessary. 
        If Not applicationdata.EndsWith(StringResolver.ResolveString(-896954364)) Then
            ' Guarantees that later concatenations of applicationdata and a subfolder name form a
            ' valid path.
            applicationdata = applicationdata & StringResolver.ResolveString(-896954364)
        End If
        ' Holds the current row's file name so the success message after an upload can name it.
        Dim getpath As String = String.Empty
        Me.Invoke(New UiCallback(AddressOf setbuttonstate), New Object() {StringResolver.ResolveString(-896936294)})
        ' Three connections share the same database file. local keeps the queue reader open for
        ' the whole row loop, so per-row writes go through local2Connection and the total count
        ' through countConnection.
        Dim local As New System.Data.SqlServerCe.SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Dim local2Connection As New System.Data.SqlServerCe.SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Dim countConnection As New System.Data.SqlServerCe.SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        ' Recomputes the same assembly directory as above; the trailing separator is again added
        ' only when missing.
        applicationdata = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' Append a trailing slash if necessary. 
        If Not applicationdata.EndsWith(StringResolver.ResolveString(-896954364)) Then
            applicationdata = applicationdata & StringResolver.ResolveString(-896954364)
        End If
        Dim encryptedlistfile As String = applicationdata & StringResolver.ResolveString(-896957049)
        Dim sourcepath As String = String.Empty
        Dim newfile As String = String.Empty
        Dim dateienname As String = String.Empty
        Dim previouspath As String = String.Empty
        Dim pathto As String = String.Empty
        Dim datesize As Long = 0
        Dim action As String = String.Empty
        Dim remotepath As String = String.Empty
        Dim insertsql As String
        Dim oldpath As String = String.Empty
        ' CInt on the label text runs outside any Try, so non-numeric text throws here. The
        ' BackgroundWorker then ends the run and reports the exception in RunWorkerCompleted's
        ' e.Error.
        Dim do7zip As Integer = CInt(Std_Progressbarcount_var.Text)
        ' The four cipher flags are independent and nothing makes them exclusive. Each one that is
        ' true later calls EncryptFile with the same source, target and password.
        Dim dotwofish As Boolean = False
        Dim do_file_blowfish As Boolean = False
        Dim do_file_aes As Boolean = False
        Dim do_file_des As Boolean = False
        Dim password As String = String.Empty
        Dim cloudpassword As String = String.Empty
        Dim clouduser As String = String.Empty
        Dim encryptfile As Boolean = False
        Dim ftpdateienname As String = String.Empty
        Dim newdir As String = String.Empty
        Dim encryptedlistpath As String = String.Empty
        Dim sqlpath As String = String.Empty

        ' Early cancellation check, before any database or cloud access.
        If _eundeWorker.CancellationPending Then
            System.Threading.Thread.Sleep(1000)
            Exit Sub
        End If

        Dim compress_it As Boolean = False
        Dim cmd As SqlCeCommand
        Dim reader As SqlCeDataReader
        ' First settings query: reads the encryption switch, the password, the cipher flags and
        ' the compression flag. A DBNull column leaves the default False or empty value, and with
        ' several rows the last non-null value wins.
        Try
            local.Open()
            insertsql = StringResolver.ResolveString(-896955460)
            cmd = New SqlCeCommand(insertsql, local)
            cmd.ExecuteNonQuery()
            reader = cmd.ExecuteReader
            While reader.Read = True
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896928645))) Then
                    encryptfile = CBool(reader.Item(StringResolver.ResolveString(-896928645)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896927987))) Then
                    password = CStr(reader.Item(StringResolver.ResolveString(-896927987)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896927950))) Then
                    dotwofish = CBool(reader.Item(StringResolver.ResolveString(-896927950)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896927964))) Then
                    do_file_blowfish = CBool(reader.Item(StringResolver.ResolveString(-896927964)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896928537))) Then
                    do_file_aes = CBool(reader.Item(StringResolver.ResolveString(-896928537)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896927954))) Then
                    do_file_des = CBool(reader.Item(StringResolver.ResolveString(-896927954)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896927920))) Then
                    compress_it = CBool(reader.Item(StringResolver.ResolveString(-896927920)))
                End If
            End While
            reader.Close()
            local.Close()
        Catch ex As Exception
            ' A failure here only shows a message box and the run continues with the defaults, so
            ' no encryption and no compression are applied.
            MsgBox(ex.Message)
        End Try
        ' Second settings query, reading the cloud user and password with the same last-row-wins
        ' rule. Unlike the first query, a failure here aborts the run after resetting the button,
        ' file label and progress.
        Try
            insertsql = StringResolver.ResolveString(-896954576)
            local.Open()
            cmd = New SqlCeCommand(insertsql, local)
            cmd.ExecuteNonQuery()
            reader = cmd.ExecuteReader
            While reader.Read = True
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896927987))) Then
                    cloudpassword = CStr(reader.Item(StringResolver.ResolveString(-896927987)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896935130))) Then
                    clouduser = CStr(reader.Item(StringResolver.ResolveString(-896935130)))
                End If
            End While
            reader.Close()
            local.Close()
        Catch ex As Exception
            local.Close()
            MsgBox(ex.Message)
            Me.Invoke(New UiCallback(AddressOf setbuttontext), New Object() {StringResolver.ResolveString(-896950122)})
            Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {StringResolver.ResolveString(-896949438)})
            Me.Invoke(New UiCallback(AddressOf setprogress), New Object() {StringResolver.ResolveString(-896950122)})
            Exit Sub
        End Try
        ' Builds a per-run folder name from the current time: colons and slashes become dots and
        ' spaces become dashes. For example, text shaped like "1/2/3 4:5:6" becomes "1.2.3-4.5.6",
        ' and a resolved prefix is then put in front. The exact text depends on the current
        ' culture's date format.
        Dim Version As String = CStr(Now)
        Version = Version.Replace(":"c, "."c)
        Version = Version.Replace("/"c, "."c)
        Version = StringResolver.ResolveString(-896958003) & Version.Replace(" "c, "-"c)
        Dim uploadbool As Boolean = False
        ' This query sits outside any Try, so a database error here propagates out of DoWork.
        local2Connection.Open()
        insertsql = StringResolver.ResolveString(-896969612)
        cmd = New SqlCeCommand(insertsql, local2Connection)
        cmd.ExecuteNonQuery()
        reader = cmd.ExecuteReader
        While reader.Read = True
            If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896925837))) Then
                uploadbool = CBool(reader.Item(StringResolver.ResolveString(-896925837)))
            End If
        End While
        ' When the flag is False, Version is empty, so uploads land under a fixed remote path
        ' instead of a per-run folder. The same flag later decides whether delete and rename
        ' errors are shown.
        If uploadbool = False Then
            Version = String.Empty
        End If
        local2Connection.Close()
        ' Opens a SharpBox CloudMe storage with the credentials read above. If Open throws, a
        ' message is shown, the UI is reset and the run ends before any queue row is touched.
        Dim storage As CloudStorage = New CloudStorage()
        Dim netCredentials As StorageProvider.GenericNetworkCredentials = New StorageProvider.GenericNetworkCredentials()
        netCredentials.UserName = clouduser
        netCredentials.Password = cloudpassword
        Dim configuration As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.CloudMe, netCredentials)
        Try
            storage.Open(configuration, netCredentials)
        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896971612)})
            Me.Invoke(New UiCallback(AddressOf setbuttontext), New Object() {StringResolver.ResolveString(-896950122)})
            Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {StringResolver.ResolveString(-896949438)})
            Me.Invoke(New UiCallback(AddressOf setprogress), New Object() {StringResolver.ResolveString(-896950122)})
            Exit Sub
        End Try
        ' count is the number of rows already handled and is shown before each row; fullcount is
        ' the total from a scalar query and is shown once.
        Dim count As Integer = 0
        Dim fullcount As Integer = 0
        Try
            countConnection.Open()
            Dim insertsql2 As String = StringResolver.ResolveString(-896971775)
            Dim cmd3 As SqlCeCommand = New SqlCeCommand(insertsql2, countConnection)
            cmd3.ExecuteNonQuery()
            ' CInt of a DBNull scalar throws, and the outer Catch then resets the UI and closes
            ' the storage.
            fullcount = CInt(cmd3.ExecuteScalar())
            countConnection.Close()
            Me.Invoke(New UiCallback(AddressOf setlabelcount), New Object() {fullcount.ToString})
            Me.Invoke(New UiCallback(AddressOf setlabeltextday), New Object() {StringResolver.ResolveString(-896950122)})
            ' Main queue query: each row carries a size, a path, a previous path and an action.
            ' These variables are not reset per row, so a DBNull column keeps the previous row's
            ' value.
            local.Open()
            insertsql = StringResolver.ResolveString(-896971733)
            cmd = New SqlCeCommand(insertsql, local)
            cmd.ExecuteNonQuery()
            reader = cmd.ExecuteReader
            While reader.Read = True
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896926666))) Then
                    datesize = CLng(reader.Item(StringResolver.ResolveString(-896926666)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896933047))) Then
                    dateienname = CStr(reader.Item(StringResolver.ResolveString(-896933047)))
                    sourcepath = CStr(reader.Item(StringResolver.ResolveString(-896933047)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896932993))) Then
                    previouspath = CStr(reader.Item(StringResolver.ResolveString(-896932993)))
                End If
                If Not IsDBNull(reader.Item(StringResolver.ResolveString(-896933011))) Then
                    action = CStr(reader.Item(StringResolver.ResolveString(-896933011)))
                End If
                ' The file label and progress are updated only when the row has a path.
                If sourcepath <> String.Empty Then
                    Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {sourcepath})
                    Me.Invoke(New UiCallback(AddressOf setprogress), New Object() {StringResolver.ResolveString(-896936294)})
                End If
                ' sqlpath is the form of the path spliced into the update and delete statements
                ' below. It differs from sourcepath only by the substring replacement.
                sqlpath = sourcepath
                If sourcepath.Contains(StringResolver.ResolveString(-896958521)) Then
                    sqlpath = sourcepath.Replace(StringResolver.ResolveString(-896958521), StringResolver.ResolveString(-896958513))
                End If
                ' Cancellation check at the start of each row. It closes the reader and
                ' connection, removes the previous row's temporary target when encryption is on,
                ' resets the button and closes the storage.
                If _eundeWorker.CancellationPending Then
                    System.Threading.Thread.Sleep(1000)
                    reader.Close()
                    local.Close()
                    If encryptfile = True Then
                        Try
                            System.IO.File.Delete(newdir)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                    Me.Invoke(New UiCallback(AddressOf setbuttontext), New Object() {StringResolver.ResolveString(-896950122)})
                    storage.Close()
                    Exit Sub
                End If
                Application.DoEvents()
                Try
                    ' Shows count before incrementing it, so the first row displays 0. Failures of
                    ' this Invoke are swallowed.
                    Me.Invoke(New UiCallback(AddressOf setlabeltextday), New Object() {count.ToString})
                Catch ex As Exception
                End Try
                count += 1
                getpath = dateienname
                ' Upload branch, taken for either of two action values.
                If action = StringResolver.ResolveString(-896958474) Or action = StringResolver.ResolveString(-896958472) Then
                    ftpdateienname = dateienname
                    ' newdir and encryptedlistpath are built in two different working subfolders
                    ' under applicationdata, and both keep the source's file name. For example,
                    ' "D:\x\a.txt" yields applicationdata plus subfolder plus "a.txt" in each.
                    newdir = applicationdata & StringResolver.ResolveString(-896969277) & Path.GetFileName(ftpdateienname)
                    encryptedlistpath = applicationdata & StringResolver.ResolveString(-896969229) & Path.GetFileName(ftpdateienname)
                    If Not Directory.Exists(applicationdata & StringResolver.ResolveString(-896969277)) Then
                        Directory.CreateDirectory(applicationdata & StringResolver.ResolveString(-896969277))
                    End If
                    If Not Directory.Exists(applicationdata & StringResolver.ResolveString(-896969229)) Then
                        Directory.CreateDirectory(applicationdata & StringResolver.ResolveString(-896969229))
                    End If
                    ' PathAccessible picks the route: a direct local read of the source, or the
                    ' handoff through files in CommonApplicationData in the Else branch.
                    If PathAccessible(ftpdateienname) = True Then
                        ' The zip is saved as newdir plus one suffix and then becomes the source.
                        ' newdir gets a second suffix, so the encryption output does not overwrite
                        ' the zip.
                        If compress_it = True Then
                            Using myZip As ZipFile = New ZipFile
                                myZip.AddFile(ftpdateienname)
                                myZip.Save(newdir & StringResolver.ResolveString(-896958133))
                            End Using
                            ftpdateienname = newdir & StringResolver.ResolveString(-896958133)
                            newdir = newdir & StringResolver.ResolveString(-896957476)
                        End If
                        Application.DoEvents()
                        ' Each enabled cipher encrypts the current source (the original file or
                        ' its zip) into newdir, passing a 4096 argument.
                        If encryptfile = True Then
                            Dim do_encryption As New FileEncryptor
                            If dotwofish = True Then
                                do_encryption.EncryptFile(ftpdateienname, newdir, password, FileEncryptor.EncryptionMode.Twofish, 4096)
                            End If
                            If do_file_blowfish = True Then
                                do_encryption.EncryptFile(ftpdateienname, newdir, password, FileEncryptor.EncryptionMode.Blowfish, 4096)
                            End If
                            If do_file_aes = True Then
                                do_encryption.EncryptFile(ftpdateienname, newdir, password, FileEncryptor.EncryptionMode.AES, 4096)
                            End If
                            If do_file_des = True Then
                                do_encryption.EncryptFile(ftpdateienname, newdir, password, FileEncryptor.EncryptionMode.DES, 4096)
                            End If
                            Application.DoEvents()
                        Else
                            ' Without encryption, a zip is renamed by appending a suffix, while
                            ' newdir keeps its earlier value. The upload below sends newdir only
                            ' if a file exists at that path.
                            If compress_it = True Then
                                Try
                                    Rename(ftpdateienname, ftpdateienname & StringResolver.ResolveString(-896958083))
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            Else
                                ' With neither encryption nor compression, the original file
                                ' itself is uploaded. That is also why the cleanup at the end of
                                ' the row deletes newdir only under those two flags.
                                newdir = ftpdateienname
                            End If
                        End If
                    Else
                        ' While ReadCounter returns 1, the worker first shows a message and sleeps
                        ' once, then polls every few seconds. There is no upper bound on the wait.
                        If ReadCounter() = 1 Then
                            Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896969236)})
                            Sleep(7827)
                            While ReadCounter() = 1
                                Sleep(2709)
                            End While
                        End If
                        ' The database log call and the blue label color bracket the handoff
                        ' below; both are undone after it.
                        LogToDatabase(StringResolver.ResolveString(-896936294))
                        Invoke(New MethodInvoker(Sub() _cloudmeInfoLabel.ForeColor = Color.Blue))
                        ' Handoff: the source path and encryptedlistpath are written to one file,
                        ' then a second file is polled once a second until its first field (split
                        ' on a resolved separator) matches a resolved value. Read errors, for
                        ' example a missing or locked file, are swallowed so polling goes on. The
                        ' loop has no timeout and no cancellation check.
                        If System.IO.File.Exists(ftpdateienname) = True Then
                            Dim iopath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                            ' Append a trailing slash if necessary. 
                            If Not iopath.EndsWith(StringResolver.ResolveString(-896954364)) Then
                                iopath = iopath & StringResolver.ResolveString(-896954364)
                            End If
                            Dim file As System.IO.StreamWriter
                            Dim location As String = iopath & StringResolver.ResolveString(-896969418)
                            file = New System.IO.StreamWriter(location, False)
                            file.WriteLine(ftpdateienname)
                            file.WriteLine(encryptedlistpath)
                            file.Close()
                            location = iopath & StringResolver.ResolveString(-896969437)
                            Dim tempstring As String = String.Empty
                            Try
                                Do While tempstring <> StringResolver.ResolveString(-896957660)
                                    Try
                                        Dim trialsvariabel2 As System.IO.StreamReader = New System.IO.StreamReader(location)
                                        Dim trialssearchvaraiblecont2 As String = trialsvariabel2.ReadToEnd()
                                        Dim trialssearchvaraiblesplit2() As String = Split(trialssearchvaraiblecont2, StringResolver.ResolveString(-896954200))
                                        tempstring = trialssearchvaraiblesplit2(0)
                                        trialsvariabel2.Close()
                                    Catch
                                    End Try
                                    Application.DoEvents()
                                    System.Threading.Thread.Sleep(1000)
                                Loop
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                            Application.DoEvents()
                            ' The polled file is then overwritten with a different resolved value,
                            ' so the next handoff waits again instead of seeing the old answer.
                            file = New System.IO.StreamWriter(location, False)
                            file.WriteLine(StringResolver.ResolveString(-896957649))
                            file.Close()
                        End If

                        Invoke(New MethodInvoker(Sub() _cloudmeInfoLabel.ForeColor = Color.Black))
                        LogToDatabase(StringResolver.ResolveString(-896950122))
                        Application.DoEvents()
                        ' Zips whatever the handoff left at encryptedlistpath, naming the entry
                        ' with the full original path, and deletes the unzipped copy. Both newdir
                        ' and encryptedlistpath then get the zip suffix, so the code below works
                        ' on the zip.
                        If compress_it = True Then
                            Using myZip As ZipFile = New ZipFile
                                myZip.AddFile(encryptedlistpath).FileName = dateienname
                                myZip.Save(encryptedlistpath & StringResolver.ResolveString(-896957476))
                            End Using
                            Try
                                System.IO.File.Delete(encryptedlistpath)
                            Catch ex As Exception
                            End Try

                            newdir = newdir & StringResolver.ResolveString(-896957476)
                            encryptedlistpath = encryptedlistpath & StringResolver.ResolveString(-896957476)
                            Application.DoEvents()
                        End If

                        ' Encrypts the handed-off file (or its zip) into newdir. Without
                        ' encryption, the handed-off file itself is what gets uploaded.
                        If encryptfile = True Then
                            Dim do_encryption As New FileEncryptor
                            If dotwofish = True Then
                                do_encryption.EncryptFile(encryptedlistpath, newdir, password, FileEncryptor.EncryptionMode.Twofish, 4096)
                            End If
                            If do_file_blowfish = True Then
                                do_encryption.EncryptFile(encryptedlistpath, newdir, password, FileEncryptor.EncryptionMode.Blowfish, 4096)
                            End If
                            If do_file_aes = True Then
                                do_encryption.EncryptFile(encryptedlistpath, newdir, password, FileEncryptor.EncryptionMode.AES, 4096)
                            End If
                            If do_file_des = True Then
                                do_encryption.EncryptFile(encryptedlistpath, newdir, password, FileEncryptor.EncryptionMode.DES, 4096)
                            End If
                            Application.DoEvents()
                        Else
                            newdir = encryptedlistpath
                        End If
                    End If
                    Try
                        ' Drops the first three characters and turns backslashes into slashes,
                        ' e.g. "D:\x\a.txt" becomes "x/a.txt". A path shorter than three
                        ' characters makes Remove throw, and the outer Catch shows that with a
                        ' prefix.
                        remotepath = dateienname.Remove(0, 3)
                        remotepath = remotepath.Replace("\"c, "/"c)
                        Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {pathto & remotepath})
                        Try
                            Application.DoEvents()
                            ' Uploads only when a file exists at newdir. A directory row skips
                            ' this and is handled by the folder branch below.
                            If My.Computer.FileSystem.FileExists(newdir) = True Then
                                Try
                                    ' The remote folder is the local path cut at its last
                                    ' separator, with slashes converted and the first two
                                    ' characters removed. The folder is created before the upload,
                                    ' under the fixed prefix followed by Version.
                                    Dim newpath As String = dateienname.Remove(dateienname.LastIndexOf(StringResolver.ResolveString(-896954364)))
                                    newpath = newpath.Replace("\"c, "/"c)
                                    newpath = newpath.Remove(0, 2)
                                    storage.CreateFolder(StringResolver.ResolveString(-896964746) & Version & newpath)
                                    storage.UploadFile(newdir, StringResolver.ResolveString(-896964746) & Version & newpath)
                                    Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896971552) & getpath})
                                Catch ex As Exception
                                    ' A failed upload aborts the whole run: it removes the
                                    ' temporary encrypted file, resets the UI, and closes the
                                    ' reader, connection and storage. A failed folder creation
                                    ' below only shows a message.
                                    Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896971658)})
                                    If encryptfile = True Then
                                        Try
                                            System.IO.File.Delete(newdir)
                                        Catch ex2 As Exception
                                        End Try
                                    End If

                                    Me.Invoke(New UiCallback(AddressOf setbuttontext), New Object() {StringResolver.ResolveString(-896950122)})
                                    Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {StringResolver.ResolveString(-896949438)})

                                    reader.Close()
                                    local.Close()
                                    storage.Close()
                                    Exit Sub
                                End Try
                            End If
                            If My.Computer.FileSystem.DirectoryExists(dateienname) = True Then
                                Try
                                    remotepath = remotepath.Replace("\"c, "/"c)
                                    ' Directory rows only create the matching remote folder;
                                    ' nothing is uploaded for them.
                                    storage.CreateFolder(StringResolver.ResolveString(-896958003) & Version & remotepath)
                                Catch ex As Exception
                                    Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896971312)})
                                End Try
                            End If
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896971487) & ex.Message})
                        End Try

                        Application.DoEvents()
                        Try
                            ' Runs after every upload attempt, even when no file existed at
                            ' newdir. The row for sqlpath is updated, then a row with the source's
                            ' last write time is inserted, and a failure of that insert alone is
                            ' ignored.
                            local2Connection.Open()
                            Dim updatestatement As String = StringResolver.ResolveString(-896971448) & sqlpath & StringResolver.ResolveString(-896959489)
                            Dim cmdx As SqlCeCommand = New SqlCeCommand(updatestatement, local2Connection)
                            cmdx.ExecuteNonQuery()
                            Try
                                Dim insertstatement As String = StringResolver.ResolveString(-896959335) & sqlpath & StringResolver.ResolveString(-896959276) & CStr(System.IO.File.GetLastWriteTime(sourcepath)) & StringResolver.ResolveString(-896959271)
                                cmdx = New SqlCeCommand(insertstatement, local2Connection)
                                cmdx.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                            local2Connection.Close()
                        Catch ex As Exception
                            local2Connection.Close()
                            Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896961110) & ex.Message})
                        End Try
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896958474) & ex.Message})
                    End Try
                End If

                ' Delete action: builds the remote path from the same three-characters-dropped
                ' local path and removes it from the storage.
                If action = StringResolver.ResolveString(-896959240) Then
                    Try
                        remotepath = dateienname.Remove(0, 3)
                        Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {pathto & remotepath})
                        Dim deletefile As String = StringResolver.ResolveString(-896958003) & pathto & remotepath
                        deletefile = deletefile.Replace("\"c, "/"c)
                        Application.DoEvents()

                        Try
                            storage.DeleteFileSystemEntry(StringResolver.ResolveString(-896964746) & deletefile)
                            Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896972156) & deletefile & StringResolver.ResolveString(-896961073)})
                        Catch ex As Exception
                            ' Errors while deleting remotely are shown only when per-run folders
                            ' are off. The database row for sqlpath is deleted below regardless of
                            ' the remote result.
                            If uploadbool = False Then
                                Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896972152) & ex.Message})
                            End If
                        End Try
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896972073) & ex.Message})
                    End Try
                    Try
                        local2Connection.Open()
                        Dim delete As String = StringResolver.ResolveString(-896972045) & sqlpath & StringResolver.ResolveString(-896959052)
                        Dim cmdx As SqlCeCommand = New SqlCeCommand(delete, local2Connection)
                        cmdx.ExecuteNonQuery()
                        local2Connection.Close()
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896972276) & ex.Message})
                    End Try
                End If
                ' Rename action: oldpath is the previous local path minus three characters, and
                ' remotepath is reduced to the new file name after the last separator. The remote
                ' entry at the old path is renamed to that name.
                If action = StringResolver.ResolveString(-896959013) Then
                    Try
                        oldpath = previouspath.Remove(0, 3)
                        remotepath = dateienname.Remove(0, 3)
                        remotepath = remotepath.Remove(0, remotepath.LastIndexOf(StringResolver.ResolveString(-896954364)) + 1)
                        Dim newfileremotefile As String = StringResolver.ResolveString(-896958003) & pathto & oldpath
                        newfileremotefile = newfileremotefile.Replace("\"c, "/"c)
                        Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {pathto & oldpath})
                        Application.DoEvents()
                        ' Both branches make the same rename call; only the error text shown when
                        ' it fails differs, and it is shown only when per-run folders are off.
                        If My.Computer.FileSystem.FileExists(pathto & oldpath) = True Then
                            Try
                                storage.RenameFileSystemEntry(StringResolver.ResolveString(-896964746) & newfileremotefile, remotepath)
                                Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896972229) & remotepath})
                            Catch ex As Exception
                                If uploadbool = False Then
                                    Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896972194) & ex.Message})
                                End If
                            End Try
                        Else
                            Try
                                storage.RenameFileSystemEntry(StringResolver.ResolveString(-896964746) & newfileremotefile, remotepath)
                                Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896972229) & remotepath})
                            Catch ex As Exception
                                If uploadbool = False Then
                                    Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896972180) & ex.Message})
                                End If
                            End Try
                        End If
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896971848) & ex.Message})
                    End Try
                    Try

                        Application.DoEvents()
                        Try
                            local2Connection.Open()
                            ' The update statement ends with the row's size taken from the
                            ' datesize column; appending String.Empty adds nothing.
                            Dim updatestatement As String = StringResolver.ResolveString(-896971839) & CStr(datesize) & String.Empty

                            Dim cmdx As SqlCeCommand = New SqlCeCommand(updatestatement, local2Connection)
                            cmdx.ExecuteNonQuery()
                            local2Connection.Close()


                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {ex.Message})
                        End Try
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {StringResolver.ResolveString(-896959812) & ex.Message})
                    End Try
                End If

                ' When this label shows the resolved marker, one update runs, setbackupdone is
                ' called and the run ends after the current row. In that state at most one queue
                ' row is processed per run.
                If firstbackupcomplete.Text = StringResolver.ResolveString(-896936294) Then
                    Try
                        local2Connection.Open()
                        Dim updatestatement As String = StringResolver.ResolveString(-896955532)
                        Dim cmdx As SqlCeCommand = New SqlCeCommand(updatestatement, local2Connection)
                        cmdx.ExecuteNonQuery()
                        local2Connection.Close()
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {ex.Message})
                    End Try
                    Me.Invoke(New UiCallback(AddressOf setbackupdone), New Object() {StringResolver.ResolveString(-896950122)})

                    reader.Close()
                    local.Close()
                    storage.Close()
                    Exit Sub
                End If
                ' Second cancellation check, after the row's work. It also resets the file label
                ' and progress before leaving.
                If _eundeWorker.CancellationPending Then
                    System.Threading.Thread.Sleep(1000)
                    reader.Close()
                    local.Close()
                    If encryptfile = True Then
                        Try
                            System.IO.File.Delete(newdir)
                        Catch ex As Exception
                        End Try
                    End If
                    Me.Invoke(New UiCallback(AddressOf setbuttontext), New Object() {StringResolver.ResolveString(-896950122)})
                    Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {StringResolver.ResolveString(-896949438)})
                    Me.Invoke(New UiCallback(AddressOf setprogress), New Object() {StringResolver.ResolveString(-896950122)})
                    Exit Sub
                End If
                ' Per-row cleanup of temporary files, with errors ignored because some paths may
                ' not exist. The encryption and compression guards keep newdir from being deleted
                ' when it points at the original source file.
                If encryptfile = True Then
                    Try
                        System.IO.File.Delete(newdir)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    System.IO.File.Delete(encryptedlistpath)
                Catch ex As Exception
                End Try
                If compress_it = True Then
                    Try
                        System.IO.File.Delete(newdir)
                    Catch ex As Exception
                    End Try
                End If
            End While
            ' Normal end of the queue: the reader and its connection are closed before the final
            ' UI reset below.
            reader.Close()
            local.Close()
        Catch ex As Exception
            ' Any unhandled error inside the row loop lands here. It resets the button and file
            ' label, shows the message and closes the storage, then falls through to the final
            ' reset below.
            Me.Invoke(New UiCallback(AddressOf setbuttontext), New Object() {StringResolver.ResolveString(-896950122)})
            Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {StringResolver.ResolveString(-896949438)})
            Me.Invoke(New UiCallback(AddressOf setlabeltext), New Object() {ex.Message})
            storage.Close()
        End Try
        Try
            ' Final reset shared by normal completion and the caught-error path: file label,
            ' button, storage, progress and day counter.
            Me.Invoke(New UiCallback(AddressOf setlabelfile), New Object() {StringResolver.ResolveString(-896949438)})
            Me.Invoke(New UiCallback(AddressOf setbuttontext), New Object() {StringResolver.ResolveString(-896950122)})
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        storage.Close()
        Me.Invoke(New UiCallback(AddressOf setprogress), New Object() {StringResolver.ResolveString(-896950122)})
        Me.Invoke(New UiCallback(AddressOf setlabeltextday), New Object() {StringResolver.ResolveString(-896950122)})
    End Sub

End Class
