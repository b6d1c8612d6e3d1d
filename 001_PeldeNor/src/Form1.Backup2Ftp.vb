Imports System.Data.SqlServerCe
Imports System.Threading
Imports System.ComponentModel
Imports System.Net

Imports Starksoft.Net.Ftp

Imports System.IO

Imports Ionic.Zip


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs as the DoWork handler of _backup2FtpWorker and copies local files to an FTP server. It
    ''' loads encryption, FTP, timestamp and mail options from the SQL CE database, mirrors each
    ''' configured storage path as a folder tree on the server, and hands every file found there to
    ''' AddFoundFile. It then walks the entries of _backup2FtpListBox: each file is read directly
    ''' when PathAccessible allows it or is requested through an onlinebackup.ini / zipper.ini
    ''' handshake, may be zipped and passed through FileEncryptor, and is uploaded under its
    ''' relative path. All control updates go through Invoke, and the work copies in the
    ''' Backupdateien and Backuparchiv folders next to the executable are deleted after each file.
    ''' Afterwards up to two HTTP GET requests may be sent, depending on mail settings, before a
    ''' one-minute pause.
    ''' </summary>
    Private Sub RunBackup7(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _backup2FtpWorker.DoWork
        Application.DoEvents()
        ' The handler runs on a background thread, so every control and form-state change goes
        ' through Invoke, which runs the callback on the UI thread and waits for it to finish.
        Me.Invoke(New UiCallback(AddressOf SetWorkerState), New Object() {"BackupBGWorkerBusy"})
        Invoke(New MethodInvoker(Sub() Me.backupAbbrechBtn.Enabled = True))
        Application.DoEvents()


        ' These four flags choose which FileEncryptor modes run; each one that is set gets its own
        ' passworderschluesseln call, and none has any effect unless verschluss is also True.
        Dim encryptStandard As Boolean = False
        Dim encryptComplete As Boolean = False
        Dim encryptFileName As Boolean = False
        Dim encryptFileNameDateSize As Boolean = False
        ' FTPpw comes from the settings table and is passed to the encryption calls, separate from
        ' FTPPassword, which is read from onlinebackup for the server login.
        Dim FTPpw As String = String.Empty
        Dim verschluss As Boolean = False
        Dim sourcePath As String = String.Empty
        Dim backuparchivfile As String = String.Empty
        ' One connection object is opened and closed again for each query below, so it has to be
        ' closed before the next Open; the data source is datenbankpfad plus a suffix from
        ' StringTable.
        Dim MySqlConn As New SqlCeConnection("Data Source=" & datenbankpfad & StringTable.ResolveString(-896956456)) ' Connection to database
        Dim DBCommand As SqlCeCommand
        Dim SQLQuery As String
        Dim DBReader As SqlCeDataReader
        ' Folder of the running assembly, forced to end in a backslash so that Backupdateien\ and
        ' Backuparchiv\ can be appended by plain concatenation.
        Dim dateiLaufwerk As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If Not dateiLaufwerk.EndsWith("\") Then
            dateiLaufwerk = dateiLaufwerk & "\"
        End If


        Dim backupsourcedir As String = String.Empty
        Dim FTPHost As String = String.Empty
        Dim FTPUserName As String = String.Empty
        Dim FTPPassword As String = String.Empty
        Dim FTPFromDir As String = String.Empty
        ' Port 21 stays in effect when the ftpport column is null.
        Dim FTPPort As Integer = 21
        Dim ftpdir As String = String.Empty
        Dim provebackupmitOutlookSync As Boolean = False
        Dim Res As Long = 0
        Dim fwerte As Long = 0
        Dim zpaadir As String

        Try
            SQLQuery = "SELECT * FROM settings"
            MySqlConn.Open()
            DBCommand = New SqlCeCommand(SQLQuery, MySqlConn)
            DBCommand.ExecuteNonQuery()

            DBReader = DBCommand.ExecuteReader

            ' Every row is read and each non-null column overwrites its variable, so with several
            ' rows the last non-null value wins; with no rows the defaults above remain.
            While DBReader.Read()
                If Not IsDBNull(DBReader.Item("encull7z")) Then
                    verschluss = CBool(DBReader.Item("encull7z"))
                End If
                If Not IsDBNull(DBReader.Item("ftppw")) Then
                    FTPpw = DBReader.Item("ftppw")
                End If
                If Not IsDBNull(DBReader.Item(StringTable.ResolveString(-896927950))) Then
                    encryptStandard = CBool(DBReader.Item(StringTable.ResolveString(-896927950)))
                End If
                If Not IsDBNull(DBReader.Item(StringTable.ResolveString(-896927964))) Then
                    encryptComplete = CBool(DBReader.Item(StringTable.ResolveString(-896927964)))
                End If
                If Not IsDBNull(DBReader.Item(StringTable.ResolveString(-896928537))) Then
                    encryptFileName = CBool(DBReader.Item(StringTable.ResolveString(-896928537)))
                End If
                If Not IsDBNull(DBReader.Item(StringTable.ResolveString(-896927954))) Then
                    encryptFileNameDateSize = CBool(DBReader.Item(StringTable.ResolveString(-896927954)))
                End If
                If Not IsDBNull(DBReader.Item("provebackupmitOutlookSync")) Then
                    provebackupmitOutlookSync = CBool(DBReader.Item("provebackupmitOutlookSync"))
                End If
            End While
            DBReader.Close()
            MySqlConn.Close()
        Catch myerror As Exception
            MsgBox(myerror.Message)
        End Try

        Try
            SQLQuery = "SELECT * FROM onlinebackup"
            MySqlConn.Open()
            DBCommand = New SqlCeCommand(SQLQuery, MySqlConn)
            DBCommand.ExecuteNonQuery()
            DBReader = DBCommand.ExecuteReader

            While DBReader.Read()
                If Not IsDBNull(DBReader.Item("ftphost")) Then
                    FTPHost = DBReader.Item("ftphost")
                End If
                If Not IsDBNull(DBReader.Item("ftpusername")) Then
                    FTPUserName = DBReader.Item("ftpusername")
                End If
                If Not IsDBNull(DBReader.Item("ftppw")) Then
                    FTPPassword = DBReader.Item("ftppw")
                End If
                If Not IsDBNull(DBReader.Item("ftpport")) Then
                    FTPPort = DBReader.Item("ftpport")
                End If
                If Not IsDBNull(DBReader.Item("targetdir")) Then
                    ftpdir = DBReader.Item("targetdir")
                End If
                If Not IsDBNull(DBReader.Item(StringTable.ResolveString(-896927776))) Then
                    FTPFromDir = DBReader.Item(StringTable.ResolveString(-896927776))
                End If
            End While
            DBReader.Close()
            MySqlConn.Close()
        Catch myerror As Exception
            ' Here the error also reaches the log list through AddLogMessage, unlike the settings
            ' read above.
            MsgBox(myerror.Message)
            Me.Invoke(New UiCallback(AddressOf AddLogMessage), myerror.Message)
        End Try


        ' Assigning Now to a String formats it with the current culture; colons become dots and
        ' spaces hyphens so the result can serve as one FTP folder name, e.g. a time part 13:45:10
        ' turns into 13.45.10, and the slashes wrap it as a path segment.
        Dim timestamp As String = Now
        timestamp = timestamp.Replace(":"c, "."c)
        timestamp = "/" & timestamp.Replace(" "c, "-"c) & "/"

        Dim copy2sd As Boolean = False
        ' This query runs outside any Try, so a database error here leaves DoWork with the
        ' exception, which BackgroundWorker hands to RunWorkerCompleted as e.Error.
        MySqlConn.Open()
        SQLQuery = StringTable.ResolveString(-896957963)
        DBCommand = New SqlCeCommand(SQLQuery, MySqlConn)
        DBCommand.ExecuteNonQuery()


        DBReader = DBCommand.ExecuteReader
        While DBReader.Read()
            If Not IsDBNull(DBReader.Item("copy2sd")) Then
                copy2sd = DBReader.Item("copy2sd")
            End If
        End While
        ' Only with copy2sd set does each run upload into its own timestamp folder; otherwise
        ' timestamp is empty and every run writes to the same remote paths.
        If Not copy2sd Then
            timestamp = String.Empty
        End If


        MySqlConn.Close()

        Me.Invoke(New UiCallback(AddressOf WriteProtocol), New Object() {"BackupProtokollschreiben"})


        ' A non-empty target directory is brought into the form /dir/; an empty one is left as it
        ' is.
        If ftpdir = String.Empty Then

        Else
            If Not ftpdir.StartsWith("/") Then
                ftpdir = "/" & ftpdir
            End If
            If Not ftpdir.EndsWith("/") Then
                ftpdir = ftpdir & "/"
            End If
        End If

        ' The client is opened once and reused for every file; binary type keeps archive bytes
        ' unchanged and passive mode lets the client open the data connections. Open is not inside
        ' a Try, so a failed login ends DoWork with the exception.
        Dim FTPAccess As New FtpClient(FTPHost.ToString, FTPPort)
        FTPAccess.FileTransferType = TransferType.Binary
        FTPAccess.DataTransferMode = TransferMode.Passive
        FTPAccess.Open(FTPUserName, FTPPassword)

        ' This holds a running total of file counts across all storage paths, not bytes, so
        ' ShowFileCount shows the cumulative number.
        Dim backupfilesize As Long = 0
        Dim ftpTargetFile As String = String.Empty
        Dim ftpdir2 As String = String.Empty
        Dim intit As Integer = 0

        Try
            SQLQuery = "SELECT * FROM storagepath"
            MySqlConn.Open()
            DBCommand = New SqlCeCommand(SQLQuery, MySqlConn)
            DBCommand.ExecuteNonQuery()

            DBReader = DBCommand.ExecuteReader

            While DBReader.Read()
                If Not IsDBNull(DBReader.Item("path")) Then
                    backupsourcedir = DBReader.Item("path")


                    Try
                        ' A folder that cannot be read is skipped silently and leaves the count
                        ' unchanged.
                        backupfilesize += My.Computer.FileSystem.GetFiles(backupsourcedir, FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count

                    Catch myerror As Exception
                    End Try

                    Me.Invoke(New UiCallback(AddressOf ShowFileCount), New Object() {CStr(backupfilesize)})
                    Me.Invoke(New UiCallback(AddressOf AddLogMessage), backupfilesize.ToString & StringTable.ResolveString(-896958201))
                    ' A local path becomes a server path: backslashes turn into slashes and the
                    ' first three characters are dropped, which for D:\Daten\Mail is the drive
                    ' prefix, giving Daten/Mail.
                    ftpTargetFile = Replace(backupsourcedir, "\", "/", 1, -1, CompareMethod.Binary)
                    ftpTargetFile = ftpTargetFile.Remove(0, 3)

                    ' intit is the number of slashes, so there are intit + 1 segments; for
                    ' Daten/Mail intit is 1 and the loop makes and enters Daten, then Mail. A
                    ' single-level path has no slash and skips the loop.
                    intit = Me.CountOccurrences(ftpTargetFile, "/")
                    Dim subdirs() As String = Split(ftpTargetFile, "/")
                    Application.DoEvents()
                    If intit > 0 Then

                        For outer As Integer = 0 To intit
                            Try
                                ' Creating a folder that already exists throws; the error is
                                ' ignored and ChangeDirectory still steps into it, so existing
                                ' levels are simply walked through.
                                FTPAccess.MakeDirectory(subdirs(outer))


                            Catch myerror As Exception
                            End Try
                            Try
                                FTPAccess.ChangeDirectory(subdirs(outer))

                            Catch myerror As Exception
                            End Try
                        Next

                    End If
                    ftpdir2 = "/" & ftpTargetFile

                    Application.DoEvents()


                    ' The existence check starts from the server root, and a missing folder is
                    ' created with the timestamp in front.
                    FTPAccess.ChangeDirectory("/")
                    If Not FTPAccess.Exists(ftpdir2) Then
                        Try
                            FTPAccess.MakeDirectory(timestamp & ftpdir2)

                        Catch myerror As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogMessage), myerror.Message & " konnte nicht erzeugt werden")

                        End Try
                        Me.Invoke(New UiCallback(AddressOf AddLogMessage), ftpdir2 & " wurde erzeugt")

                    End If


                End If


                ' Every file below the storage path, subfolders included, is handed to
                ' AddFoundFile on the UI thread.
                For Each foundFile As String In My.Computer.FileSystem.GetFiles( _
      backupsourcedir, FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                    Me.Invoke(New UiCallback(AddressOf AddFoundFile), foundFile)

                Next


            End While
            DBReader.Close()
            MySqlConn.Close()


        Catch myerror As Exception
            ' Any failure in this block ends the scan of the remaining storage paths; the upload
            ' loop below still runs.
            Me.Invoke(New UiCallback(AddressOf AddLogMessage), myerror.Message & " konnte nicht erzeugt werden")

        End Try
        Application.DoEvents()

        Try


            ' The upper bound is taken once when the loop starts; each entry is a full local file
            ' path.
            For t As Integer = 0 To _backup2FtpListBox.Items.Count - 1


                Me.Invoke(New UiCallback(AddressOf SetListState), _backup2FtpListBox.Items.Item(t).ToString)

                ' Cancellation is checked before each file: the FTP session is closed, the UI is
                ' set back to idle, BackupCounter is increased and a leftover encrypted archive is
                ' removed before the handler returns.
                If Me._backup2FtpWorker.CancellationPending = True Then
                    BackupCounter += 1
                    FTPAccess.Close()
                    Me.Invoke(New UiCallback(AddressOf SetWorkerState), "BackupBGWorkerAvailable")
                    Invoke(New MethodInvoker(Sub() Me.backupAbbrechBtn.Enabled = False))
                    Me.Invoke(New UiCallback(AddressOf UpdateBackupStatus), "backupAvailable")
                    Me.Invoke(New UiCallback(AddressOf SetListState), "checkdBackupsAvailable")
                    If verschluss Then
                        Try
                            System.IO.File.Delete(backuparchivfile)
                        Catch myerror As Exception

                        End Try

                    End If

                    Exit Sub
                End If

                ' The work copies use only the file name, so two sources with the same name in
                ' different folders share the same work paths; each iteration deletes its work
                ' files at its end, before the next file reuses those names.
                sourcePath = _backup2FtpListBox.Items.Item(t).ToString
                backuparchivfile = dateiLaufwerk & "Backupdateien\" & IO.Path.GetFileName(sourcePath)
                zpaadir = dateiLaufwerk & "Backuparchiv\" & IO.Path.GetFileName(sourcePath)
                If Not System.IO.Directory.Exists(dateiLaufwerk & "Backuparchiv\") Then
                    System.IO.Directory.CreateDirectory(dateiLaufwerk & "Backuparchiv\")
                End If
                If Not System.IO.Directory.Exists(dateiLaufwerk & "Backupdateien\") Then
                    System.IO.Directory.CreateDirectory(dateiLaufwerk & "Backupdateien\")
                End If

                ' With PathAccessible true the source is read in place; otherwise the copy is
                ' requested through the ini files further down and arrives at zpaadir.
                If PathAccessible(sourcePath) Then
                    If provebackupmitOutlookSync Then

                        ' The zip is saved as backuparchivfile plus a StringTable suffix;
                        ' sourcePath then points to this zip, and backuparchivfile gains .zip so
                        ' the encrypted output gets its own name, e.g. for D:\Daten\a.pst the
                        ' target becomes the exe folder's Backupdateien\a.pst.zip.
                        Using z As ZipFile = New ZipFile
                            z.AddFile(sourcePath)
                            z.Save(backuparchivfile & StringTable.ResolveString(-896958133))
                        End Using

                        sourcePath = backuparchivfile & StringTable.ResolveString(-896958133)
                        backuparchivfile &= ".zip"
                    End If
                    Application.DoEvents()
                    If verschluss Then
                        Dim verschlusscl As New FileEncryptor

                        ' passworderschluesseln is called once per set flag, each time with the
                        ' same source, target and password and a 4096 argument.
                        If encryptStandard Then
                            verschlusscl.passworderschluesseln(sourcePath, backuparchivfile, FTPpw, FileEncryptor.EncryptionMode.Standard, 4096)
                        End If
                        If encryptComplete Then
                            verschlusscl.passworderschluesseln(sourcePath, backuparchivfile, FTPpw, FileEncryptor.EncryptionMode.Complete, 4096)
                        End If
                        If encryptFileName Then
                            verschlusscl.passworderschluesseln(sourcePath, backuparchivfile, FTPpw, FileEncryptor.EncryptionMode.FileName, 4096)
                        End If
                        If encryptFileNameDateSize Then
                            verschlusscl.passworderschluesseln(sourcePath, backuparchivfile, FTPpw, FileEncryptor.EncryptionMode.FileNameDateSize, 4096)
                        End If
                        Application.DoEvents()

                        Try
                            ' Only the intermediate zip is removed, and only when it was created
                            ' above; the original source file is never deleted here.
                            If provebackupmitOutlookSync Then System.IO.File.Delete(sourcePath)
                        Catch myerror As Exception

                        End Try

                    ElseIf provebackupmitOutlookSync Then
                        Try
                            ' Without encryption the zip is renamed with a .bak ending and that
                            ' renamed file becomes the upload.
                            FileSystem.Rename(sourcePath, sourcePath & ".bak")
                            backuparchivfile = sourcePath & ".bak"
                        Catch myerror As Exception

                        End Try


                    Else
                        ' Without zip or encryption the source file itself is uploaded, which is
                        ' why the cleanup at the end deletes backuparchivfile only when one of
                        ' these flags is set.
                        backuparchivfile = sourcePath
                    End If
                Else
                    ' ReadCounter is polled: while it returns 1 the handler logs once and waits in
                    ' 1757 ms steps; any other value lets it go on at once.
                    System.Threading.Thread.Sleep(1142)
                    If ReadCounter() = 1 Then

                        Me.Invoke(New UiCallback(AddressOf AddLogMessage), StringTable.ResolveString(-896958107))


                        While ReadCounter() = 1
                            Thread.Sleep(1757)

                        End While


                    End If

                    LogToDatabase("BackupProtokollschreiben")


                    Invoke(New MethodInvoker(Sub() labelBackupRunning.ForeColor = Color.Blue))

                    Dim directoryn As String
                    Dim filenames As String
                    Dim filedirectoryn As String

                    directoryn = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

                    If Not directoryn.EndsWith("\") Then
                        directoryn = directoryn & "\"
                    End If

                    ' The request file is overwritten each time and holds two lines: the source
                    ' path first, the destination zpaadir second.
                    filenames = directoryn & "onlinebackup.ini"
                    Dim sw As StreamWriter
                    sw = New StreamWriter(filenames, False)

                    sw.WriteLine(sourcePath)

                    sw.WriteLine(zpaadir)

                    sw.Close()

                    filenames = directoryn & "zipper.ini"
                    Dim filecont As String = String.Empty
                    Dim srs As StreamReader

                    Try
                        ' The loop ends only when the first line of zipper.ini reads Bereit,
                        ' however long that takes; a missing or locked file is ignored and retried
                        ' after one second. Nothing in this handler writes Bereit.
                        Do Until filecont = "Bereit"
                            Try
                                srs = New StreamReader(filenames)

                                filedirectoryn = srs.ReadToEnd

                                Dim fileNationality As String() = Split(filedirectoryn, vbCrLf)

                                filecont = fileNationality(0)

                                srs.Close()
                            Catch
                            End Try

                            Application.DoEvents()
                            System.Threading.Thread.Sleep(1000)

                        Loop
                    Catch myerror As Exception
                        MsgBox(myerror.Message)
                    End Try

                    Application.DoEvents()
                    ' Writing Fertig over zipper.ini resets the handshake, so the next file's wait
                    ' does not find the old Bereit and pass at once.
                    sw = New StreamWriter(filenames, False)
                    sw.WriteLine("Fertig")
                    sw.Close()

                    Invoke(New MethodInvoker(Sub() labelBackupRunning.ForeColor = Color.Black))

                    ' LogToDatabase is called with the protocol key before the handshake and with
                    ' 0 after it, around the delegated copy.
                    LogToDatabase(0)
                    Application.DoEvents()

                    If provebackupmitOutlookSync Then

                        Using z1 As ZipFile = New ZipFile

                            ' The entry inside the zip is named after the original full source
                            ' path, not the work file; after saving, the unzipped copy is deleted
                            ' and both names gain .zip, so encryption reads the zip and writes a
                            ' .zip-named target.
                            z1.AddFile(zpaadir).FileName = _backup2FtpListBox.Items.Item(t).ToString

                            z1.Save(zpaadir & ".zip")


                        End Using

                        Try
                            System.IO.File.Delete(zpaadir)

                        Catch myerror As Exception

                        End Try

                        backuparchivfile &= ".zip"

                        zpaadir &= ".zip"


                        Application.DoEvents()
                    End If

                    If verschluss Then
                        Dim passcl As New FileEncryptor

                        If encryptStandard Then
                            Me.Invoke(New UiCallback(AddressOf AddLogMessage), "Backupdatei:" & " " & zpaadir & backuparchivfile)


                            passcl.passworderschluesseln(zpaadir, backuparchivfile, FTPpw, FileEncryptor.EncryptionMode.Standard, 4096)

                        End If
                        If encryptComplete Then

                            passcl.passworderschluesseln(zpaadir, backuparchivfile, FTPpw, FileEncryptor.EncryptionMode.Complete, 4096)
                        End If


                        If encryptFileName Then


                            passcl.passworderschluesseln(zpaadir, backuparchivfile, FTPpw, FileEncryptor.EncryptionMode.FileName, 4096)
                        End If


                        If encryptFileNameDateSize Then


                            passcl.passworderschluesseln(zpaadir, backuparchivfile, FTPpw, FileEncryptor.EncryptionMode.FileNameDateSize, 4096)
                        End If
                        Application.DoEvents()
                    Else

                        ' Without encryption the copy in Backuparchiv, zipped or not, is the file
                        ' that gets uploaded.
                        backuparchivfile = zpaadir

                    End If


                End If
                Try
                    Me.Invoke(New UiCallback(AddressOf UpdateBackupStatus), t.ToString)
                Catch myerror As Exception

                End Try

                ' Remote path of the current file: slashes, drive prefix dropped, timestamp in
                ' front, then the folder part up to the last slash; D:\Daten\Mail\a.pst with an
                ' empty timestamp gives Daten/Mail/a.pst and the folder Daten/Mail with one slash.
                ftpTargetFile = Replace(_backup2FtpListBox.Items.Item(t).ToString, "\", "/", 1, -1, CompareMethod.Binary)


                ftpTargetFile = timestamp & ftpTargetFile.Remove(0, 3)

                ' A file directly in a drive root leaves no slash when timestamp is empty;
                ' LastIndexOf returns -1, Remove throws and the outer Catch stops all remaining
                ' files.
                ftpdir2 = ftpTargetFile.Remove(ftpTargetFile.LastIndexOf("/"))


                intit = Me.CountOccurrences(ftpdir2, "/")


                FTPAccess.ChangeDirectory("/")
                Application.DoEvents()
                If Not FTPAccess.Exists("/" & ftpdir2) Then

                    Try

                        ' With a timestamp the folder starts with a slash, so the first split
                        ' element is empty; creating and entering it fail silently and the walk
                        ' goes on with the timestamp folder.
                        Dim subdirs() As String = Split(ftpdir2, "/")


                        If intit > 0 Then

                            For outer As Integer = 0 To intit
                                Try
                                    FTPAccess.MakeDirectory(subdirs(outer))

                                Catch myerror As Exception
                                End Try
                                Try
                                    FTPAccess.ChangeDirectory(subdirs(outer))

                                Catch myerror As Exception
                                End Try
                            Next
                        End If

                        Application.DoEvents()
                    Catch myerror As Exception
                        Me.Invoke(New UiCallback(AddressOf AddLogMessage), myerror.Message)

                    End Try
                    Me.Invoke(New UiCallback(AddressOf AddLogMessage), StringTable.ResolveString(-896958760) & ftpdir2 & " wurde erzeugt")

                End If
                Application.DoEvents()
                ' In incremental mode a file is uploaded only when the remote size differs from
                ' the local one; equal sizes count as unchanged even if the contents differ.
                If backup2inkrementell Then
                    Try
                        ' The remote copy has the name and size of what is uploaded: the archive
                        ' when the file is zipped or encrypted.
                        Res = FTPAccess.GetFileSize(ftpdir2 & "/" & Path.GetFileName(backuparchivfile))


                    Catch myerror As Exception
                        If Not copy2sd Then
                            Me.Invoke(New UiCallback(AddressOf AddLogMessage), StringTable.ResolveString(-896958760) & ftpTargetFile & StringTable.ResolveString(-896958772))


                        End If
                        ' -1 never equals a file length, so a missing remote file or any size
                        ' query error forces an upload.
                        Res = -1
                    End Try

                    Application.DoEvents()
                    ' Example: local 2048 bytes and remote 2048 means no upload and a log line
                    ' unless copy2sd is set; remote 1024 or -1 means upload.
                    fwerte = My.Computer.FileSystem.GetFileInfo(backuparchivfile).Length
                    If fwerte <> Res Then
                        Try
                            FTPAccess.ChangeDirectory("/")
                            ' The session is reset to the root first so the folder path is
                            ' resolved from there, then the file is put into that folder with
                            ' FileAction.Create.
                            FTPAccess.ChangeDirectoryMultiPath(ftpdir2)
                            Application.DoEvents()


                            FTPAccess.PutFile(backuparchivfile, FileAction.Create)
                            Me.Invoke(New UiCallback(AddressOf AddLogMessage), StringTable.ResolveString(-896958760) & backuparchivfile.ToString & StringTable.ResolveString(-896958752))
                        Catch myerror As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogMessage), StringTable.ResolveString(-896958950) & _backup2FtpListBox.Items.Item(t).ToString & StringTable.ResolveString(-896958922) & myerror.Message & " konnte nicht erzeugt werden")
                        End Try

                        Application.DoEvents()
                    Else
                        If Not copy2sd Then

                            Me.Invoke(New UiCallback(AddressOf AddLogMessage), StringTable.ResolveString(-896958760) & _backup2FtpListBox.Items.Item(t).ToString & StringTable.ResolveString(-896958890))
                        End If


                    End If


                Else
                    Try
                        FTPAccess.ChangeDirectory("/")
                        FTPAccess.ChangeDirectoryMultiPath(ftpdir2)

                        Me.Invoke(New UiCallback(AddressOf SetListState), _backup2FtpListBox.Items.Item(t).ToString)
                        Application.DoEvents()

                        ' Without incremental mode every file is uploaded regardless of what is
                        ' already on the server.
                        FTPAccess.PutFile(backuparchivfile, FileAction.Create)
                        Me.Invoke(New UiCallback(AddressOf AddLogMessage), StringTable.ResolveString(-896958760) & backuparchivfile & StringTable.ResolveString(-896958752))

                    Catch myerror As Exception
                        Me.Invoke(New UiCallback(AddressOf AddLogMessage), StringTable.ResolveString(-896958950) & _backup2FtpListBox.Items.Item(t).ToString & StringTable.ResolveString(-896958922) & myerror.Message & " konnte nicht erzeugt werden")
                    End Try

                    Application.DoEvents()
                    ' In this branch cancellation is also checked after the upload, and this
                    ' file's work copies are removed before the handler returns.
                    If Me._backup2FtpWorker.CancellationPending = True Then

                        FTPAccess.Close()
                        Invoke(New MethodInvoker(Sub() Me.backupAbbrechBtn.Enabled = False))
                        Me.Invoke(New UiCallback(AddressOf UpdateBackupStatus), "backupAvailable")
                        Me.Invoke(New UiCallback(AddressOf SetListState), "checkdBackupsAvailable")



                        Try
                            System.IO.File.Delete(zpaadir)

                        Catch myerror As Exception

                        End Try
                        If provebackupmitOutlookSync Then


                            Try
                                System.IO.File.Delete(backuparchivfile)

                            Catch myerror As Exception

                            End Try

                        End If
                        If verschluss Then


                            Try
                                System.IO.File.Delete(backuparchivfile)

                            Catch myerror As Exception

                            End Try

                        End If
                        Application.DoEvents()
                        Exit Sub


                    End If
                End If

                ' Work files are removed after each file: backuparchivfile only when zip or
                ' encryption made it a separate file, zpaadir always; delete errors are ignored.
                If provebackupmitOutlookSync Then
                    Try
                        System.IO.File.Delete(backuparchivfile)

                    Catch myerror As Exception

                    End Try


                End If
                If verschluss Then


                    Try
                        System.IO.File.Delete(backuparchivfile)

                    Catch myerror As Exception

                    End Try

                End If


                Try
                    System.IO.File.Delete(zpaadir)

                Catch myerror As Exception

                End Try

            Next
        Catch myerror As Exception
            ' An exception anywhere in the loop ends the remaining files; the closing steps below
            ' still run.
            Me.Invoke(New UiCallback(AddressOf AddLogMessage), myerror.Message & " konnte nicht erzeugt werden")
        End Try


        ' On the normal path the session is closed and the button, status, list and worker state
        ' are set back to idle.
        FTPAccess.Close()
        Invoke(New MethodInvoker(Sub() Me.backupAbbrechBtn.Enabled = False))
        Me.Invoke(New UiCallback(AddressOf UpdateBackupStatus), "backupAvailable")
        Me.Invoke(New UiCallback(AddressOf SetListState), "checkdBackupsAvailable")
        Me.Invoke(New UiCallback(AddressOf SetWorkerState), "BackupBGWorkerAvailable")



        Dim setting2Mail = False
        Dim beendeBackup2Mail = False
        Dim mailempfaenger = String.Empty
        Dim ftpuser2 = String.Empty
        Dim ftppw2 = String.Empty
        Dim mailport = String.Empty


        ' The mail options come from one more query; a failure leaves both switches False, so no
        ' request is sent.
        Try


            MySqlConn.Open()
            SQLQuery = StringTable.ResolveString(-896958446)
            DBCommand = New SqlCeCommand(SQLQuery, MySqlConn)
            DBCommand.ExecuteNonQuery()

            DBReader = DBCommand.ExecuteReader
            While DBReader.Read()
                If Not IsDBNull(DBReader.Item("OnlineBackup2Mail")) Then
                    setting2Mail = DBReader.Item("OnlineBackup2Mail")
                End If
                If Not IsDBNull(DBReader.Item("beendeBackup2Mail")) Then
                    beendeBackup2Mail = DBReader.Item("beendeBackup2Mail")
                End If
                If Not IsDBNull(DBReader.Item("MailEmpfaenger")) Then
                    mailempfaenger = DBReader.Item("MailEmpfaenger")
                End If
                If Not IsDBNull(DBReader.Item("ftpuser2")) Then
                    ftpuser2 = DBReader.Item("ftpuser2")
                End If
                If Not IsDBNull(DBReader.Item("ftppw2")) Then
                    ftppw2 = DBReader.Item("ftppw2")
                End If
                If Not IsDBNull(DBReader.Item(StringTable.ResolveString(-896932532))) Then
                    mailport = DBReader.Item(StringTable.ResolveString(-896932532))
                End If

            End While
            DBReader.Close()
            MySqlConn.Close()
        Catch myerror As Exception
            MsgBox(myerror.Message)
        End Try

        If setting2Mail Then


            Dim WebClientDownload As New WebClient
            Dim strurldata As String
            ' Uri.EscapeDataString keeps characters such as @, & or spaces in the address from
            ' breaking the query string appended to the StringTable base address.
            strurldata = WebClientDownload.DownloadString(StringTable.ResolveString(-896958429) & Uri.EscapeDataString(mailempfaenger))


        End If


        If beendeBackup2Mail = True Then



            Dim WebClientDownload As New WebClient


            ' User, password and port are each escaped and joined with StringTable separators into
            ' one GET request.
            Dim beendeBackup2MailPars As String = WebClientDownload.DownloadString(StringTable.ResolveString(-896958361) & Uri.EscapeDataString(ftpuser2) & StringTable.ResolveString(-896958043) & Uri.EscapeDataString(ftppw2) & StringTable.ResolveString(-896957999) & Uri.EscapeDataString(mailport))


        End If


        ' The handler waits another 60 seconds before returning; until then the worker stays busy
        ' and RunWorkerCompleted is not raised.
        Thread.Sleep(60000)


    End Sub


End Class
