' Backs up files listed in a local SQL Server Compact database to HiDrive cloud storage when the
' background worker _stratoWorker runs. It reads encryption, compression and login settings from
' deftable and exkludierenordner, opens the cloud storage, and then walks the start table row by
' row in id order. Each row's spalte3 value picks an action: upload a changed file or create a
' folder, delete a remote entry, or rename one. Files are zipped and encrypted as configured,
' either straight from the source or after a separate copy process has placed them in SYLERIXCopy.
' The form is updated through Me.Invoke with UiCallback delegates, and the database is written
' back after each row.
Imports System.Threading
Imports System.Data.SqlServerCe
Imports Ionic.Zip
Imports AppLimit.CloudComputing.SharpBox

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DoWork handler for _stratoWorker. It loads settings once, keeps one reader open over start
    ''' for the whole loop, and ends early on cancellation, an upload failure or single-run mode.
    ''' </summary>
    Private Sub RunBackup12(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _stratoWorker.DoWork


        Thread.Sleep(347)

        ' The backup runs only when _stratoCheckBox is checked and _stratoWorkerLabel shows "Idle".
        ' Otherwise _stratoWorker is asked to cancel and the method returns before any status
        ' changes.
        If _stratoCheckBox.Checked = True And _stratoWorkerLabel.Text = "Idle" Then

        Else
            _stratoWorker.CancelAsync()
            If _stratoWorker.CancellationPending = True Then
                Exit Sub
            End If
            Exit Sub
        End If

        ' Status changes go to the UI thread through Me.Invoke. Most exit paths below set the
        ' status back to "Idle", but the cancellation exit just after the declarations does not.
        Me.Invoke(New UiCallback(AddressOf SetStatusText), "In use")



        ' This is the executable's folder with a trailing "\" ensured. SYLERIXTemp and
        ' SYLERIXCopy are created under it.
        Dim datensicherungspfad As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        If Not datensicherungspfad.EndsWith("\") Then datensicherungspfad = datensicherungspfad & "\"

        ' lokalepfad2 holds the current row's source path and is used only in the "Backuped file"
        ' log line.
        Dim lokalepfad2 As String = String.Empty

        Me.Invoke(New UiCallback(AddressOf AddStatusLine), "In use")

        ' All three connections open the same database. con1 keeps the start reader open through
        ' the whole loop, so per-row updates and deletes use con2, and con5 is used only for the
        ' row count.
        Dim con1 As SqlCeConnection = New SqlCeConnection("Data Source=" & datenbankpfad)
        Dim con2 As SqlCeConnection = New SqlCeConnection("Data Source=" & datenbankpfad)
        Dim con5 As SqlCeConnection = New SqlCeConnection("Data Source=" & datenbankpfad)

        Dim pfad1 As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        If Not pfad1.EndsWith("\") Then pfad1 = pfad1 & "\"
        Dim tempdir = pfad1 & "SYLERIXTemp"

        ' These per-row values are declared outside the loop and are never reset. A NULL column
        ' therefore keeps the value from the previous row.
        Dim Originalpfad As String = String.Empty
        Dim originalstarter As String = String.Empty
        Dim aktuellerpfad As String = String.Empty
        Dim spalte4 As String = String.Empty
        Dim pfad3 As String = String.Empty
        Dim rowid As Long = 0
        Dim spalte3 As String = String.Empty
        Dim data As String = String.Empty
        Dim rootdirec As String = String.Empty

        ' CInt throws if NumericUpDown13 holds text that is not a number. This line is not inside
        ' any Try.
        Dim versioncount As Integer = CInt(NumericUpDown13.Text)

        ' Each of these flags turns on one EncryptFile call below. They are applied in the order
        ' Aes, Rijndael, TripleDes, Rc2.
        Dim useAes As Boolean = False
        Dim useRijndael As Boolean = False
        Dim useTripleDes As Boolean = False
        Dim useRc2 As Boolean = False

        Dim aescrypt_password As String = String.Empty
        Dim ftppassword As String = String.Empty
        Dim ftpuser As String = String.Empty

        Dim aesenc As Boolean = False

        Dim starter As String = String.Empty
        Dim starterziel As String = String.Empty
        Dim Deststarter As String = String.Empty

        Dim hashpfad As String = String.Empty

        ' A cancellation that arrives before the settings are read ends the run after one second.
        ' The status is left unchanged here.
        If _stratoWorker.CancellationPending = True Then
            Thread.Sleep(1000)
            Exit Sub
        End If

        Dim compress As Boolean = False

        Try
            con1.Open()

            ' These are settings from deftable. If there are several rows, the last non-NULL
            ' value of each column wins. A failure shows a message and ends the run.
            Dim q As String = "select aes_encryption, max_io_requests, aes_mode1, aes_mode2, aes_mode3, aes_mode4, sql_compression_status from deftable"

            Dim cmd1 As New SqlCeCommand(q, con1)
            cmd1.ExecuteNonQuery()
            Dim dr1 As SqlCeDataReader = cmd1.ExecuteReader()

            Do While dr1.Read()
                If Not IsDBNull(dr1("aes_encryption")) Then
                    aesenc = CBool(dr1("aes_encryption"))
                End If
                If Not IsDBNull(dr1("max_io_requests")) Then
                    aescrypt_password = CStr(dr1("max_io_requests"))
                End If
                If Not IsDBNull(dr1("aes_mode1")) Then
                    useAes = CBool(dr1("aes_mode1"))
                End If
                If Not IsDBNull(dr1("aes_mode2")) Then
                    useRijndael = CBool(dr1("aes_mode2"))
                End If
                If Not IsDBNull(dr1("aes_mode3")) Then
                    useTripleDes = CBool(dr1("aes_mode3"))
                End If
                If Not IsDBNull(dr1("aes_mode4")) Then
                    useRc2 = CBool(dr1("aes_mode4"))
                End If
                If Not IsDBNull(dr1("sql_compression_status")) Then
                    compress = CBool(dr1("sql_compression_status"))
                End If
            Loop

            dr1.Close()
            con1.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            con1.Close()
            Me.Invoke(New UiCallback(AddressOf SetStatusText), "Idle")
            Me.Invoke(New UiCallback(AddressOf SetItemStatus), "Idle")
            Exit Sub
        End Try

        ' This reads the remote login. The password comes from the same max_io_requests column
        ' that supplies the encryption password. A failure is ignored, and the name and password
        ' then stay empty.
        Try
            Dim q As String = "select max_io_requests, ftp_user from deftable"


            con1.Open()


            Dim cmd1 As New SqlCeCommand(q, con1)
            cmd1.ExecuteNonQuery()
            Dim dr1 As SqlCeDataReader = cmd1.ExecuteReader()

            Do While dr1.Read()
                If Not IsDBNull(dr1("max_io_requests")) Then
                    ftppassword = CStr(dr1("max_io_requests"))
                End If
                If Not IsDBNull(dr1("ftp_user")) Then
                    ftpuser = CStr(dr1("ftp_user"))
                End If
            Loop

            dr1.Close()
            con1.Close()
        Catch ex As Exception

        End Try

        ' This builds a folder name from the current time. Colons and slashes become dots and
        ' spaces become hyphens, so a time part "13:05:07" becomes "13.05.07". The result is
        ' prefixed with "Sicherung-".
        Dim ordnerfullsicherung As String = CStr(Now)
        ordnerfullsicherung = ordnerfullsicherung.Replace(":", ".")
        ordnerfullsicherung = ordnerfullsicherung.Replace("/", ".")
        ordnerfullsicherung = "Sicherung-" & ordnerfullsicherung.Replace(" ", "-")


        ' If exkludierenordner has several rows, the last non-NULL singleasfull value wins. This
        ' block is not in a Try, so a database failure here ends the handler with an exception.
        Dim single_as_full As Boolean = False

        con2.Open()
        Dim q14 As String = "select singleasfull from exkludierenordner"

        Dim cmd14 As New SqlCeCommand(q14, con2)
        cmd14.ExecuteNonQuery()
        Dim dr14 As SqlCeDataReader = cmd14.ExecuteReader()

        Do While dr14.Read()
            If Not IsDBNull(dr14("singleasfull")) Then
                single_as_full = CBool(dr14("singleasfull"))
            End If
        Loop


        ' When single_as_full is False, remote paths start at the storage root and each run
        ' overwrites the same tree. When it is True, each run writes under its own timestamped
        ' folder.
        If single_as_full = False Then
            ordnerfullsicherung = String.Empty
        End If

        con2.Close()

        Dim storage As New CloudStorage()

        Dim credentials As StorageProvider.GenericNetworkCredentials
        credentials = New StorageProvider.GenericNetworkCredentials()

        credentials.UserName = ftpuser
        credentials.Password = ftppassword

        Dim cloudconfig As ICloudStorageConfiguration
        ' The SharpBox configuration for HiDrive is built from the name and password read above.
        cloudconfig = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.HiDrive, credentials)

        Try
            ' If the storage cannot be opened, the status is reset and the run ends before any row
            ' is read.
            storage.Open(cloudconfig, credentials)
        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf SetStatusText), "Idle")
            Me.Invoke(New UiCallback(AddressOf SetCurrentFile), "Network error")
            Me.Invoke(New UiCallback(AddressOf SetItemStatus), "Idle")
            Me.Invoke(New UiCallback(AddressOf AppendLogLine), "Connection error")
            Exit Sub

        End Try


        ' qanzahl counts the rows handled so far. anzahldbnr is the total row count shown as the
        ' target.
        Dim qanzahl As Integer = 0
        Dim anzahldbnr As Integer = 0
        Try

            con5.Open()

            Dim q13 As String = "select count(*) from start"

            Dim cmd13 As New SqlCeCommand(q13, con5)
            cmd13.ExecuteNonQuery()
            anzahldbnr = CInt(cmd13.ExecuteScalar())
            con5.Close()

            Me.Invoke(New UiCallback(AddressOf SetTotalCount), anzahldbnr.ToString())
            Me.Invoke(New UiCallback(AddressOf SetProgressCount), "Idle")


            con1.Open()

            ' The rows are read in ascending id, so the recorded changes are applied in the order
            ' they were stored.
            Dim sql As String = "select id, starter, spalte3, spalte4, spalte5 from start order by id asc"

            Dim createcmd As New SqlCeCommand(sql, con1)
            createcmd.ExecuteNonQuery()
            Dim dr As SqlCeDataReader = createcmd.ExecuteReader()

            Do While dr.Read()

                If Not IsDBNull(dr("id")) Then
                    ' rowid is used only by the Rename branch, which clears the changed flag by id
                    ' rather than by path.
                    rowid = CLng(dr("id"))
                End If

                If Not IsDBNull(dr("starter")) Then
                    aktuellerpfad = CStr(dr("starter"))
                    Originalpfad = CStr(dr("starter"))
                End If

                If Not IsDBNull(dr("spalte4")) Then
                    spalte4 = CStr(dr("spalte4"))
                End If

                If Not IsDBNull(dr("spalte3")) Then
                    spalte3 = CStr(dr("spalte3"))
                End If

                ' Originalpfad is only ever set from a non-NULL starter. An empty value therefore
                ' means no row so far has had a starter path.
                If Originalpfad <> String.Empty Then

                    Me.Invoke(New UiCallback(AddressOf SetCurrentFile), Originalpfad)

                    Me.Invoke(New UiCallback(AddressOf SetItemStatus), "In use")

                End If


                ' This holds the path with "\" replaced by "{". For example, "C:\Data\a.txt"
                ' becomes "C:{Data{a.txt". It is written as @hash below.
                hashpfad = Originalpfad
                If Originalpfad.Contains("\") Then

                    hashpfad = Originalpfad.Replace("\", "{")
                End If


                ' When cancelled mid-loop, this deletes the encrypted temp file left from the
                ' previous row and shows any delete error in a message box. The storage is not
                ' closed on this path.
                If _stratoWorker.CancellationPending = True Then
                    ' Cancel the asynchronous operation.
                    Thread.Sleep(1000)
                    dr.Close()
                    con1.Close()

                    If aesenc = True Then
                        Try
                            System.IO.File.Delete(starterziel)
                        Catch ex As Exception
                            MsgBox(ex.Message)

                        End Try

                    End If


                    Me.Invoke(New UiCallback(AddressOf SetStatusText), "Idle")

                    Exit Sub
                End If
                Application.DoEvents()

                Try
                    ' The progress count is shown before it is incremented, so the first row
                    ' displays 0.
                    Me.Invoke(New UiCallback(AddressOf SetProgressCount), qanzahl.ToString())
                Catch ex As Exception

                End Try

                qanzahl = qanzahl + 1

                lokalepfad2 = aktuellerpfad

                ' The comparison is exact and case-sensitive. Rows with any other spalte3 value
                ' skip this upload branch.
                If spalte3 = "Directory" Or spalte3 = "Changed" Then

                    starter = aktuellerpfad

                    ' Only the file name is kept. For example, "C:\Data\a.txt" gives "<exe
                    ' folder>\SYLERIXTemp\a.txt" and "<exe folder>\SYLERIXCopy\a.txt".
                    starterziel = datensicherungspfad & "SYLERIXTemp\" & System.IO.Path.GetFileName(starter)
                    Deststarter = datensicherungspfad & "SYLERIXCopy\" & System.IO.Path.GetFileName(starter)

                    If Not System.IO.Directory.Exists(datensicherungspfad & "SYLERIXTemp\") Then
                        System.IO.Directory.CreateDirectory(datensicherungspfad & "SYLERIXTemp\")
                    End If

                    If Not System.IO.Directory.Exists(datensicherungspfad & "SYLERIXCopy\") Then
                        System.IO.Directory.CreateDirectory(datensicherungspfad & "SYLERIXCopy\")
                    End If


                    ' This is the accessible path, which processes the source directly.
                    ' Otherwise the source is handed to the outside copy process and the
                    ' result is read from the SYLERIXCopy folder.
                    If PathAccessible(starter) Then

                        ' After zipping, both starter and starterziel point at the zip in
                        ' SYLERIXTemp, so encryption and upload work on the archive.
                        If compress = True Then
                            Dim zipFile As ZipFile = New ZipFile()
                            Try

                                zipFile.AddFile(starter)
                                zipFile.Save(starterziel & ".zip")
                            Finally
                                CType(zipFile, IDisposable).Dispose()
                            End Try

                            starter = starterziel & ".zip"
                            starterziel = starterziel & ".zip"
                        End If

                        Application.DoEvents()


                        ' Every enabled mode calls EncryptFile with the same source and target.
                        ' The target in SYLERIXTemp is then what gets uploaded.
                        If aesenc = True Then
                            Dim encryptor As New FileEncryptor
                            If useAes = True Then
                                encryptor.EncryptFile(starter, starterziel, aescrypt_password, FileEncryptor.EncryptionMode.Aes, 4096)
                            End If

                            If useRijndael = True Then
                                encryptor.EncryptFile(starter, starterziel, aescrypt_password, FileEncryptor.EncryptionMode.Rijndael, 4096)
                            End If

                            If useTripleDes = True Then
                                encryptor.EncryptFile(starter, starterziel, aescrypt_password, FileEncryptor.EncryptionMode.TripleDes, 4096)
                            End If

                            If useRc2 = True Then
                                encryptor.EncryptFile(starter, starterziel, aescrypt_password, FileEncryptor.EncryptionMode.Rc2, 4096)
                            End If
                            Application.DoEvents()


                        Else
                            ' Without encryption, the upload reads the source file itself, or its
                            ' zip when compression is on.
                            starterziel = starter
                        End If

                    Else

                        ' While ReadCounter returns 1, this waits 7827 ms first and then polls
                        ' every 2709 ms. There is no timeout.
                        If ReadCounter() = 1 Then
                            Me.Invoke(New UiCallback(AddressOf AppendLogLine), "Waiting for a running copy job to finish...")
                            Thread.Sleep(7827)
                            Do While ReadCounter() = 1
                                Thread.Sleep(2709)
                            Loop
                        End If

                        ' The database log entry and the blue label mark the copy as running. Both
                        ' are reverted after the handshake.
                        LogToDatabase("In use")
                        Me.Invoke(New MethodInvoker(Sub() CopyStatusLabel.ForeColor = Color.Blue))

                        ' The handshake runs only for an existing file. For a directory or a
                        ' missing path it is skipped, so no SYLERIXCopy file is produced.
                        If System.IO.File.Exists(starter) Then

                            ' CommonApplicationData is used so that both processes can find
                            ' code.txt and nomatter5.txt in the same place.
                            Dim dataDirectory As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
                            If Not dataDirectory.EndsWith("\") Then
                                dataDirectory = dataDirectory & "\"
                            End If

                            ' This is a handshake with a separate copy process. The source and
                            ' destination paths go into code.txt. Then nomatter5.txt is polled
                            ' once a second until the text before its first "_" reads "This is
                            ' true". There is no timeout. A file that can't be read yet, such as
                            ' a missing one, counts as not true.
                            Dim zwischencode As String = dataDirectory & "code.txt"
                            Dim schreiber As System.IO.StreamWriter
                            ' The False argument makes the writer overwrite code.txt, so the file
                            ' always holds exactly one source line and one destination line.
                            schreiber = New System.IO.StreamWriter(zwischencode, False)
                            schreiber.WriteLine(starter)


                            schreiber.WriteLine(Deststarter)
                            schreiber.Close()

                            Dim abrufzwischencode As String = dataDirectory & "nomatter5.txt"
                            Dim unique_id As String = String.Empty

                            Try
                                Do Until unique_id = "This is true"
                                    Try
                                        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(abrufzwischencode)
                                        Dim inhalt2 As String = sr.ReadToEnd()
                                        Dim inhalte2() As String
                                        inhalte2 = Split(inhalt2, "_", -1)
                                        unique_id = inhalte2(0)
                                        sr.Close()
                                    Catch
                                    End Try
                                    If _stratoWorker.CancellationPending = True Then Exit Do
                                    Application.DoEvents()
                                    Threading.Thread.Sleep(1000)
                                Loop
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try


                            Application.DoEvents()

                            ' The flag is reset to "This is false" so that the next row's
                            ' handshake cannot see a stale "This is true" and continue at once.
                            schreiber = New System.IO.StreamWriter(abrufzwischencode, False)
                            schreiber.WriteLine("This is false")
                            schreiber.Close()
                        End If

                        Me.Invoke(New MethodInvoker(Sub() CopyStatusLabel.ForeColor = Color.Black))
                        LogToDatabase("Idle")
                        Application.DoEvents()

                        ' The copied file is zipped next to itself and the unzipped copy is
                        ' deleted. starterziel still names the SYLERIXTemp path, so with
                        ' encryption the zip is encrypted from SYLERIXCopy into SYLERIXTemp.
                        If compress = True Then
                            Dim zipFile2 As ZipFile = New ZipFile()
                            Try
                                ' The entry name is set to the source path, so the archive
                                ' carries the original path rather than the SYLERIXCopy path.
                                zipFile2.AddFile(Deststarter).FileName = aktuellerpfad
                                zipFile2.Save(Deststarter & ".zip")
                            Finally
                                CType(zipFile2, IDisposable).Dispose()
                            End Try

                            Try
                                System.IO.File.Delete(Deststarter)
                            Catch ex As Exception

                            End Try

                            starterziel = starterziel & ".zip"
                            Deststarter = Deststarter & ".zip"
                            Application.DoEvents()
                        End If

                        If aesenc = True Then

                            Dim encryptor As New FileEncryptor
                            If useAes = True Then
                                encryptor.EncryptFile(Deststarter, starterziel, aescrypt_password, FileEncryptor.EncryptionMode.Aes, 4096)
                            End If

                            If useRijndael = True Then
                                encryptor.EncryptFile(Deststarter, starterziel, aescrypt_password, FileEncryptor.EncryptionMode.Rijndael, 4096)
                            End If

                            If useTripleDes = True Then
                                encryptor.EncryptFile(Deststarter, starterziel, aescrypt_password, FileEncryptor.EncryptionMode.TripleDes, 4096)
                            End If

                            If useRc2 = True Then
                                encryptor.EncryptFile(Deststarter, starterziel, aescrypt_password, FileEncryptor.EncryptionMode.Rc2, 4096)
                            End If


                            Application.DoEvents()

                        Else
                            ' Without encryption, the upload reads the file in SYLERIXCopy, or its
                            ' zip.
                            starterziel = Deststarter

                        End If

                    End If

                    Try

                        ' This drops the first three characters and uses forward slashes, so
                        ' "C:\Data\a.txt" becomes "Data/a.txt". A path shorter than three
                        ' characters makes Remove throw, and the outer Catch logs it.
                        data = aktuellerpfad.Remove(0, 3)
                        data = data.Replace("\", "/")

                        Me.Invoke(New UiCallback(AddressOf SetCurrentFile), pfad3 & data)

                        Try
                            Application.DoEvents()

                            ' If starterziel does not exist, no upload happens, but the row is
                            ' still marked unchanged below.
                            If My.Computer.FileSystem.FileExists(starterziel) Then
                                Try
                                    Dim volz As String
                                    ' This builds the remote folder. "C:\Data\a.txt" cut at the
                                    ' last "\" gives "C:\Data", then "C:/Data", then "/Data" after
                                    ' the drive letter and colon are removed. The result becomes
                                    ' "/Sicherung-13.05.07/Data" when the timestamped folder is in
                                    ' use.
                                    volz = aktuellerpfad.Remove(aktuellerpfad.LastIndexOf("\"))

                                    volz = volz.Replace("\", "/")
                                    volz = volz.Remove(0, 2)

                                    storage.CreateFolder("/" & ordnerfullsicherung & volz)

                                    storage.UploadFile(starterziel, "/" & ordnerfullsicherung & volz)

                                    Me.Invoke(New UiCallback(AddressOf AppendLogLine), "Backuped file: " & lokalepfad2)
                                Catch ex As Exception
                                    Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR")

                                    If aesenc = True Then

                                        Try
                                            System.IO.File.Delete(starterziel)
                                        Catch ex2 As Exception

                                        End Try


                                    End If

                                    Me.Invoke(New UiCallback(AddressOf SetStatusText), "Idle")
                                    Me.Invoke(New UiCallback(AddressOf SetCurrentFile), "Network error")
                                    dr.Close()
                                    con1.Close()
                                    storage.Close()
                                    Exit Sub
                                End Try
                            End If


                            ' For a directory row, the remote folder is built from the whole path.
                            ' "C:\Data\Sub" becomes "/Data/Sub" under ordnerfullsicherung.
                            If My.Computer.FileSystem.DirectoryExists(aktuellerpfad) Then
                                Try
                                    data = data.Replace("\", "/")
                                    storage.CreateFolder("/" & ordnerfullsicherung & aktuellerpfad.Remove(0, 2).Replace("\", "/"))

                                Catch ex As Exception
                                    Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR! It seems that the selected folder or file doesn't exist!")
                                End Try
                            End If
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR: ")
                        End Try


                        Application.DoEvents()
                        Try
                            con2.Open()


                            ' The row is matched by path, so every row with the same starter is
                            ' marked unchanged.
                            Dim q10 As String = "update start set changed = false where starter = @starter"
                            Dim cmd10 As New SqlCeCommand(q10, con2)
                            cmd10.Parameters.AddWithValue("@starter", Originalpfad)

                            cmd10.ExecuteNonQuery()

                            Try
                                ' The stored hash is the brace-joined path from above. The
                                ' timestamp is the source's last write time as a string.
                                Dim updateQuery As String = "update start set hash = @hash, timestamp = @timestamp where starter = @starter"

                                cmd10 = New SqlCeCommand(updateQuery, con2)
                                cmd10.Parameters.AddWithValue("@hash", hashpfad)
                                cmd10.Parameters.AddWithValue("@starter", Originalpfad)
                                cmd10.Parameters.AddWithValue("@timestamp", CStr(System.IO.File.GetLastWriteTime(Originalpfad)))
                                cmd10.ExecuteNonQuery()
                            Catch ex As Exception
                                Me.Invoke(New UiCallback(AddressOf AppendLogLine), "Error: " & ex.Message)
                            End Try


                            con2.Close()
                        Catch ex As Exception
                            con2.Close()
                            Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR: " & ex.Message)
                        End Try


                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR: " & ex.Message)
                    End Try
                End If


                ' Delete rows remove the matching remote entry and then the row itself.
                ' "C:\Data\a.txt" becomes "/Data/a.txt", or "/Sicherung-13.05.07/Data/a.txt" with
                ' the timestamped folder.
                If spalte3 = "Delete" Then


                    Try

                        data = aktuellerpfad.Remove(0, 3)
                        Me.Invoke(New UiCallback(AddressOf SetCurrentFile), pfad3 & data)

                        ' pfad3 is never assigned in this method, so it stays empty.
                        ' "C:\Data\a.txt" becomes "Data/a.txt" under ordnerfullsicherung.
                        Dim path_to_delete As String = (ordnerfullsicherung & "\" & pfad3 & data).TrimStart("\"c)
                        path_to_delete = path_to_delete.Replace("\", "/")
                        Application.DoEvents()

                        Try

                            storage.DeleteFileSystemEntry("/" & path_to_delete)
                            Me.Invoke(New UiCallback(AddressOf AppendLogLine), "Deleted file " & path_to_delete & " since it was deleted in source.")
                        Catch ex As Exception
                            ' With single_as_full True, a failed remote delete is not logged.
                            If single_as_full = False Then
                                Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR: " & ex.Message)
                            End If
                        End Try
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR: " & ex.Message)
                    End Try

                    Try
                        con2.Open()

                        ' The row is removed by path even if the remote delete failed, so the
                        ' delete is not attempted again.
                        Dim q10 As String = "delete from start where starter = @starter"
                        Dim cmd10 As New SqlCeCommand(q10, con2)
                        cmd10.Parameters.AddWithValue("@starter", Originalpfad)

                        cmd10.ExecuteNonQuery()
                        con2.Close()
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf AppendLogLine), "Error: " & ex.Message)
                    End Try
                End If

                ' For Rename rows, spalte4 names the remote entry to rename. The new name is the
                ' last segment of starter.
                If spalte3 = "Rename" Then


                    Try

                        ' spalte4 names the remote entry to rename. The new name is the last
                        ' segment of starter. For example, spalte4 "C:\Data\a.txt" gives
                        ' "Data/a.txt" under ordnerfullsicherung, and starter "C:\Data\b.txt" gives "b.txt".
                        rootdirec = spalte4.Remove(0, 3)
                        data = aktuellerpfad.Remove(0, 3)

                        data = data.Remove(0, data.LastIndexOf("\") + 1)
                        Dim renamepfad As String = (ordnerfullsicherung & "\" & pfad3 & rootdirec).TrimStart("\"c)
                        renamepfad = renamepfad.Replace("\", "/")
                        Me.Invoke(New UiCallback(AddressOf SetCurrentFile), pfad3 & rootdirec)
                        Application.DoEvents()
                        ' Both branches make the same rename call and log the same way. The file
                        ' check only selects which branch runs.
                        If My.Computer.FileSystem.FileExists(pfad3 & rootdirec) Then
                            Try

                                storage.RenameFileSystemEntry("/" & renamepfad, data)
                                Me.Invoke(New UiCallback(AddressOf AppendLogLine), "Renamed file " & data)


                            Catch ex As Exception
                                If single_as_full = False Then
                                    Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR: " & ex.Message)
                                End If
                            End Try
                        Else
                            Try

                                storage.RenameFileSystemEntry("/" & renamepfad, data)
                                Me.Invoke(New UiCallback(AddressOf AppendLogLine), "Renamed file " & data)


                            Catch ex As Exception
                                If single_as_full = False Then
                                    Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR: " & ex.Message)
                                End If
                            End Try
                        End If

                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR: " & ex.Message)
                    End Try
                    Try

                        Application.DoEvents()
                        Try

                            con2.Open()

                            ' This clears the changed flag by id, so it affects only this row and
                            ' not other rows with the same path.
                            Dim q10 As String = "update start set changed = false where id = @id"
                            Dim cmd10 As New SqlCeCommand(q10, con2)
                            cmd10.Parameters.AddWithValue("@id", rowid)

                            cmd10.ExecuteNonQuery()

                            con2.Close()
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AppendLogLine), ex.Message)
                        End Try

                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf AppendLogLine), "ERROR: " & ex.Message)
                    End Try

                End If


                ' When ComboBox8 reads "In use", the run stops after the first row and empties the
                ' whole start table. The reset then goes through ResetAfterSingleRun.
                If ComboBox8.Text = "In use" Then

                    Try
                        con2.Open()
                        Dim q10 As String = "Delete from start"
                        Dim cmd10 As New SqlCeCommand(q10, con2)
                        cmd10.ExecuteNonQuery()
                        con2.Close()
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf AppendLogLine), ex.Message)
                    End Try

                    dr.Close()
                    con1.Close()
                    storage.Close()
                    Me.Invoke(New UiCallback(AddressOf ResetAfterSingleRun), "Idle")
                    Exit Sub

                Else

                    ' Here cancellation is checked on _backup2StratoWorker, not _stratoWorker. The
                    ' same temp cleanup runs, but the storage is not closed on this path.
                    If _backup2StratoWorker.CancellationPending = True Then
                        ' Cancel the asynchronous operation.
                        Thread.Sleep(1000)
                        dr.Close()
                        con1.Close()

                        If aesenc = True Then
                            Try
                                System.IO.File.Delete(starterziel)
                            Catch ex As Exception

                            End Try

                        End If


                        Me.Invoke(New UiCallback(AddressOf SetStatusText), "Idle")
                        Me.Invoke(New UiCallback(AddressOf SetCurrentFile), "Network error")
                        Me.Invoke(New UiCallback(AddressOf SetItemStatus), "Idle")
                        Exit Sub
                    End If

                    ' starterziel is deleted only when encryption or compression is on. Without
                    ' both, starterziel can point at the original source file or at the
                    ' SYLERIXCopy file.
                    If aesenc = True Then
                        Try
                            System.IO.File.Delete(starterziel)

                        Catch ex As Exception

                        End Try

                    End If

                    ' The SYLERIXCopy file is always removed, even when this row never
                    ' produced one.
                    Try
                        System.IO.File.Delete(Deststarter)
                    Catch ex As Exception

                    End Try


                    ' With compression on, starterziel is the zip in SYLERIXTemp. That zip is
                    ' removed after each row so that it does not pile up.
                    If compress = True Then
                        Try
                            System.IO.File.Delete(starterziel)

                        Catch ex As Exception

                        End Try

                    End If

                End If
            Loop
            ' The loop ends when the reader has no more rows. The start table then keeps only the
            ' rows the loop did not delete.
            dr.Close()
            con1.Close()
        Catch ex As Exception
            ' Any exception that escapes a row ends the loop. It closes the connection and storage
            ' and logs the message.
            con1.Close()
            Me.Invoke(New UiCallback(AddressOf SetStatusText), "Idle")
            Me.Invoke(New UiCallback(AddressOf SetCurrentFile), "Network error")
            Me.Invoke(New UiCallback(AddressOf AppendLogLine), ex.Message)
            storage.Close()
        End Try

        Try
            ' At the normal end, the same labels are set as on the error paths, and the storage is
            ' closed once the loop has finished.
            Me.Invoke(New UiCallback(AddressOf SetCurrentFile), "Network error")
            Me.Invoke(New UiCallback(AddressOf SetStatusText), "Idle")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        storage.Close()
        Me.Invoke(New UiCallback(AddressOf SetItemStatus), "Idle")


        ' The progress field is set back to "Idle" last, replacing the row count shown during the
        ' run.
        Me.Invoke(New UiCallback(AddressOf SetProgressCount), "Idle")
    End Sub
End Class
