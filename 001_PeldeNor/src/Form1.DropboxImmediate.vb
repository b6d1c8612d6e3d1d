' Backs up files to Dropbox from a background worker. It reads zip, encryption and date-folder
' settings from a SQL Server Compact database and loads a saved SharpBox access token. Then, for
' each source-folder row, it lists the folder's matching files into _dropboxListBox and works
' through them by index. Each file is zipped and encrypted into work folders under the application
' directory as configured, uploaded, and its work copies deleted. Paths that PathAccessible
' rejects are handed off through two exchange files in the common application data folder, with
' polling for a reply. All UI changes go through Me.Invoke, and notification requests follow the
' run.
Imports Ionic.Zip
Imports System.IO
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports AppLimit.CloudComputing.SharpBox
Imports System.Net
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DoWork handler of _worker3. It runs off the UI thread, so progress and list updates are
    ''' marshalled through Me.Invoke. It proceeds only when both conditions in the first test hold.
    ''' Otherwise it returns, and on a pending cancel it first resets the UI.
    ''' </summary>
    Private Sub RunBackup5(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles _worker3.DoWork
        If Not (NextFileCheckBox.Checked And _backup2EundeListBox.Text = StringResolver.ResolveString(-896950122)) Then
            ' When the guard fails and no cancel is pending, the method returns without touching
            ' the UI or BackupCounter.
            If _worker3.CancellationPending Then
                Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringResolver.ResolveString(-896950122))
                Me.Invoke(New UiCallback(AddressOf SetCurrentFileText), StringResolver.ResolveString(-896949438))
                Me.Invoke(New UiCallback(AddressOf ResetTotalProgress), StringResolver.ResolveString(-896950122))
                Me.Invoke(New UiCallback(AddressOf SetStatusText), StringResolver.ResolveString(-896950122))
                Me.Invoke(New UiCallback(AddressOf ResetFileProgress), StringResolver.ResolveString(-896950122))
                Me.Invoke(New UiCallback(AddressOf SetStartButtonText), StringResolver.ResolveString(-896957505))
                ' BackupCounter is raised here, on a settings-read failure and at normal
                ' completion, but not when the token file can't be loaded.
                BackupCounter += 1
            End If
            Exit Sub
        End If
        ' The UI is switched to its running state before any database work, so the start button
        ' text changes even if the settings read fails next.
        Me.Invoke(New UiCallback(AddressOf PrepareBackupUi), String.Empty)
        Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringResolver.ResolveString(-896950122))
        Me.Invoke(New UiCallback(AddressOf ClearDropboxFiles), StringResolver.ResolveString(-896950122))
        Me.Invoke(New UiCallback(AddressOf SetStartButtonText), StringResolver.ResolveString(-896957597))
        ' Two connections to the same database are built. conn serves the settings reads before
        ' and after the upload. connstring serves the date option and the source folder list,
        ' whose reader stays open through the whole upload loop.
        Dim conn As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Dim connstring As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))

        Dim bezeichnung As String = String.Empty
        Dim exclude As String = String.Empty
        Dim zieldetailname As String = String.Empty
        Dim zielpfad As String = String.Empty
        Dim quellebackup As String = String.Empty
        Dim zielname As String = String.Empty
        Dim useaes As Boolean = False
        Dim usenone As Boolean = False
        Dim usetripledes As Boolean = False
        Dim userc2 As Boolean = False
        Dim zpwort As String = String.Empty
        Dim compress As Boolean = False
        Dim quellpfad As String = String.Empty
        Dim teil As String = String.Empty

        Dim appPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' A trailing separator is ensured so that the resolved folder and file names below can be
        ' appended by plain concatenation.
        If Not appPath.EndsWith(StringResolver.ResolveString(-896954364)) Then appPath = appPath + StringResolver.ResolveString(-896954364)
        Dim ergeb As String = appPath + StringResolver.ResolveString(-896957049)
        Dim quellordner As String = String.Empty
        Application.DoEvents()
        Dim usezip As Boolean = False
        Dim sql As String
        ' An error here stops the run as a cancel does, rather than uploading files without the
        ' zipping or encryption that may be set. If several rows come back, the last row's values
        ' win.
        Try

            sql = StringResolver.ResolveString(-896955460)
            conn.Open()
            Dim run = New SqlCeCommand(sql, conn)
            run.ExecuteNonQuery()
            Dim rd As SqlCeDataReader = run.ExecuteReader()
            While (rd.Read())
                ' Each column is assigned only when it is not null, so a null keeps its default of
                ' False or an empty string.
                If Not IsDBNull(rd(StringResolver.ResolveString(-896928574))) Then compress = rd(StringResolver.ResolveString(-896928574))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896927987))) Then zpwort = rd(StringResolver.ResolveString(-896927987))

                ' The four encryption flags are read independently. Later, each true flag makes
                ' its own Encrypt call onto the same target path, in the order AES, none,
                ' TripleDES, RC2.
                If Not IsDBNull(rd(StringResolver.ResolveString(-896927950))) Then useaes = rd(StringResolver.ResolveString(-896927950))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896927964))) Then usenone = rd(StringResolver.ResolveString(-896927964))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896928537))) Then usetripledes = rd(StringResolver.ResolveString(-896928537))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896927954))) Then userc2 = rd(StringResolver.ResolveString(-896927954))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896927920))) Then usezip = rd(StringResolver.ResolveString(-896927920))
            End While
            rd.Close()
            conn.Close()
        Catch ex As Exception
            ' Without its settings the job can't tell whether to encrypt, so it stops as on cancel.
            conn.Close()
            Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringResolver.ResolveString(-896950122))
            Me.Invoke(New UiCallback(AddressOf SetCurrentFileText), StringResolver.ResolveString(-896949438))
            Me.Invoke(New UiCallback(AddressOf ResetTotalProgress), StringResolver.ResolveString(-896950122))
            Me.Invoke(New UiCallback(AddressOf SetStatusText), ex.Message)
            Me.Invoke(New UiCallback(AddressOf ResetFileProgress), StringResolver.ResolveString(-896950122))
            Me.Invoke(New UiCallback(AddressOf SetStartButtonText), StringResolver.ResolveString(-896957505))
            BackupCounter += 1
            Exit Sub
        End Try
        ' Now is converted with the current culture's format. Colons then become dots and spaces
        ' become hyphens so the text can serve as a folder name; for example, 13:45:10 becomes
        ' 13.45.10.
        Dim datumstr As String = Now
        datumstr = datumstr.Replace(":", ".")
        datumstr = StringResolver.ResolveString(-896958003) & datumstr.Replace(" ", "-")
        Dim usedatum As Boolean = False
        ' This connection is opened outside any Try, so a failure here leaves DoWork with an
        ' exception, which BackgroundWorker reports through RunWorkerCompleted.
        connstring.Open()
        sql = StringResolver.ResolveString(-896960974)
        Dim run2 = New SqlCeCommand(sql, connstring)
        run2.ExecuteNonQuery()
        Dim rd2 As SqlCeDataReader = run2.ExecuteReader()
        While (rd2.Read())
            If Not IsDBNull(rd2(StringResolver.ResolveString(-896925837))) Then usedatum = rd2(StringResolver.ResolveString(-896925837))
        End While
        ' With the date option off, datumstr is empty, so uploads go under the bare source-derived
        ' path instead of under a per-run folder.
        If usedatum = False Then datumstr = String.Empty
        connstring.Close()
        Me.Invoke(New UiCallback(AddressOf SetStatusText), StringResolver.ResolveString(-896936294))
        Dim serviceprovider As New CloudStorage()
        ' The easy Dropbox configuration supplies only the service settings; the account access
        ' comes from the token deserialized next.
        Dim config As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.DropBox)
        Dim fs As FileStream
        Dim connectionToken As ICloudStorageAccessToken
        Try
            ' The token file is opened read-only with FileShare.None, so a file that is missing or
            ' held open elsewhere lands in the catch.
            fs = System.IO.File.Open(appPath + StringResolver.ResolveString(-896960152), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.None)
            Using fs
                ' Deserialize to get back the object
                connectionToken = serviceprovider.DeserializeSecurityToken(fs)
            End Using
        Catch ex As Exception
            ' This exit shows a message box from the worker thread and skips both the UI reset and
            ' the BackupCounter increment done on the other exits.
            MsgBox(StringResolver.ResolveString(-896961952), MsgBoxStyle.OkOnly)
            Exit Sub
        End Try

        ' The connection is opened with the token. All later folder and upload calls go through
        ' serviceprovider, which is closed on both the cancel and the completion paths.
        Dim storage = serviceprovider.Open(config, connectionToken)
        Dim zieldateiname As String = String.Empty
        ' Each row of this query names one source folder, and the rows are processed in turn while
        ' the reader stays open.
        Dim selectnextfiles As String = StringResolver.ResolveString(-896958316)
        connstring.Open()
        Dim run3 = New SqlCeCommand(selectnextfiles, connstring)
        Dim rd7 As SqlCeDataReader = run3.ExecuteReader()
        Dim foldername As String
        Dim ergebnis As String
        Dim anzahl As Long
        While (rd7.Read())
            If Not IsDBNull(rd7(StringResolver.ResolveString(-896933764))) Then quellordner = rd7(StringResolver.ResolveString(-896933764))
            ' The list is cleared for each source folder, so it holds only the current folder's
            ' files, and its items drive the inner loop.
            Me.Invoke(New UiCallback(AddressOf ClearDropboxFiles), StringResolver.ResolveString(-896950122))
            anzahl = 0
            Try
                ' The count recurses into all subdirectories with one resolved pattern. If the
                ' folder is missing or unreadable, the error is ignored and the count stays 0.
                anzahl += My.Computer.FileSystem.GetFiles(quellordner, FileIO.SearchOption.SearchAllSubDirectories, {StringResolver.ResolveString(-896958327)}).Count
            Catch ex As Exception

            End Try
            Me.Invoke(New UiCallback(AddressOf SetFileCount), anzahl.ToString)
            Try
            ' GetFiles builds its whole collection before the loop starts, so an error here adds
            ' nothing and the inner loop then sees an empty list.
            For Each foldername In My.Computer.FileSystem.GetFiles(quellordner, FileIO.SearchOption.SearchAllSubDirectories, {StringResolver.ResolveString(-896958327)})
                Me.Invoke(New UiCallback(AddressOf AddDropboxFile), foldername)
            Next
            Catch ex As Exception
            End Try
            ' The index o serves both as the list position and, further down, as the progress
            ' value.
            For o = 0 To _dropboxListBox.Items.Count - 1
                Me.Invoke(New UiCallback(AddressOf SetCurrentFileText), _dropboxListBox.Items.Item(o))
                quellpfad = _dropboxListBox.Items.Item(o).ToString
                ' teil and ergebnis sit in two different work folders and are keyed by file name
                ' only. Two source files with the same name in different subfolders therefore
                ' reuse the same work paths, one after the other.
                teil = appPath + StringResolver.ResolveString(-896960603) + Path.GetFileName(quellpfad)
                ergebnis = appPath + StringResolver.ResolveString(-896960553) + Path.GetFileName(quellpfad)
                ' Both work folders are ensured for each file, because the zip save, Encrypt and
                ' the hand-off all write into them.
                If Not System.IO.Directory.Exists(appPath + StringResolver.ResolveString(-896960603)) Then
                    System.IO.Directory.CreateDirectory(appPath + StringResolver.ResolveString(-896960603))

                End If
                If Not System.IO.Directory.Exists(appPath + StringResolver.ResolveString(-896960553)) Then
                    System.IO.Directory.CreateDirectory(appPath + StringResolver.ResolveString(-896960553))

                End If

                ' Accessible paths are read in place. The Else branch hands the file off and waits
                ' for a copy to appear at ergebnis.
                If PathAccessible(quellpfad) Then
                    If usezip = True Then
                        ' With zip on, the source is archived to teil plus one suffix. That
                        ' archive becomes the encryption input, and teil gains a second suffix to
                        ' serve as the output name.
                        Using zip As ZipFile = New ZipFile
                            zip.AddFile(quellpfad)
                            zip.Save(teil + StringResolver.ResolveString(-896958133))

                        End Using
                        quellpfad = teil + StringResolver.ResolveString(-896958133)
                        teil += StringResolver.ResolveString(-896957476)


                    End If

                    Application.DoEvents()
                    ' Encryption reads quellpfad, which is the original file or its archive, and
                    ' writes teil with the stored password and a 4096 argument.
                    If compress = True Then


                        Dim Kompressor As New FileEncryptor
                        If useaes = True Then Kompressor.Encrypt(quellpfad, teil, zpwort, FileEncryptor.EncryptionMode.AES128, 4096)
                        If usenone = True Then Kompressor.Encrypt(quellpfad, teil, zpwort, FileEncryptor.EncryptionMode.None, 4096)
                        If usetripledes = True Then Kompressor.Encrypt(quellpfad, teil, zpwort, FileEncryptor.EncryptionMode.TripleDES168, 4096)
                        If userc2 = True Then Kompressor.Encrypt(quellpfad, teil, zpwort, FileEncryptor.EncryptionMode.RC2128, 4096)
                        Application.DoEvents()

                    ElseIf usezip = True Then
                        Try
                            ' Zip without encryption renames the archive in place, and any rename
                            ' error is ignored. teil keeps the value set above.
                            Rename(quellpfad, quellpfad + StringResolver.ResolveString(-896958083))
                        Catch ex As Exception

                        End Try

                    Else

                        ' In plain mode the upload reads the source file itself, so no work copy
                        ' exists for this file.
                        teil = quellpfad
                    End If
                Else

                    ' Before the hand-off, the worker pauses briefly. While ReadCounter returns 1,
                    ' it logs once and then re-checks about every three seconds.
                    System.Threading.Thread.Sleep(509)
                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringResolver.ResolveString(-896960574))
                        Do While ReadCounter() = 1
                            System.Threading.Thread.Sleep(2971)
                        Loop
                    End If
                    ' LogToDatabase is called with a resolved value before the hand-off and with 0
                    ' after the reply, bracketing the wait.
                    LogToDatabase(StringResolver.ResolveString(-896936294))
                    ' The file progress bar turns blue while waiting on the hand-off and back to
                    ' black once the reply arrives.
                    Invoke(New MethodInvoker(Sub() _eundeProgress.ForeColor = Color.Blue))
                    Dim appPath2 As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not appPath2.EndsWith(StringResolver.ResolveString(-896954364)) Then appPath2 = appPath2 + StringResolver.ResolveString(-896954364)

                    Dim bmname As String = appPath2 + StringResolver.ResolveString(-896960752)
                    ' The request file is overwritten with two lines: the source path, then the
                    ' ergebnis path where the copy is expected.
                    Dim bmfile As StreamWriter = New StreamWriter(bmname, False)
                    bmfile.WriteLine(quellpfad)
                    bmfile.WriteLine(ergebnis)
                    bmfile.Close()

                    bmname = appPath2 + StringResolver.ResolveString(-896960765)
                    Dim s As String
                    Dim line As String = String.Empty
                    Dim strread() As String
                    Dim bmfile2 As StreamReader
                    Try
                        ' The reply file is polled about once a second. Each pass reads it whole
                        ' and takes the text before the first resolved separator, until that
                        ' equals the expected value. A read error shows a message and continues as
                        ' though the reply had arrived.
                        Do While Not line = StringResolver.ResolveString(-896957660)

                            bmfile2 = New StreamReader(bmname)
                            s = bmfile2.ReadToEnd()
                            strread = Split(s, StringResolver.ResolveString(-896954200))
                            line = strread(0)
                            bmfile2.Close()
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(1000)
                        Loop
                    Catch bm As Exception
                        MsgBox(bm.Message)
                    End Try
                    Application.DoEvents()

                    ' The reply file is then overwritten with a different value, so the next
                    ' hand-off waits for a fresh reply.
                    bmfile = New StreamWriter(bmname, False)
                    bmfile.WriteLine(StringResolver.ResolveString(-896957649))
                    bmfile.Close()
                    Invoke(New MethodInvoker(Sub() _eundeProgress.ForeColor = Color.Black))
                    LogToDatabase(0)
                    Application.DoEvents()
                    If usezip = True Then
                        Using zip As ZipFile = New ZipFile
                            ' The copy is stored under an entry name equal to the full original
                            ' path, then the unzipped copy is deleted.
                            zip.AddFile(ergebnis).FileName = _dropboxListBox.Items.Item(o).ToString
                            zip.Save(ergebnis + StringResolver.ResolveString(-896957476))

                        End Using
                        Try
                            System.IO.File.Delete(ergebnis)
                        Catch ex As Exception
                        End Try


                        ' Both names get the same suffix. ergebnis now names the archive, and teil
                        ' becomes the encrypted output or, through the Else below, is set to
                        ' ergebnis.
                        teil = teil + StringResolver.ResolveString(-896957476)
                        ergebnis = ergebnis + StringResolver.ResolveString(-896957476)
                        Application.DoEvents()
                    End If


                    If compress = True Then
                        Dim Kompressor As New FileEncryptor
                        ' The same flag-by-flag encryption as in the direct branch, but reading
                        ' the handed-off copy at ergebnis.
                        If useaes = True Then Kompressor.Encrypt(ergebnis, teil, zpwort, FileEncryptor.EncryptionMode.AES128, 4096)
                        If usenone = True Then Kompressor.Encrypt(ergebnis, teil, zpwort, FileEncryptor.EncryptionMode.None, 4096)
                        If usetripledes = True Then Kompressor.Encrypt(ergebnis, teil, zpwort, FileEncryptor.EncryptionMode.TripleDES168, 4096)
                        If userc2 = True Then Kompressor.Encrypt(ergebnis, teil, zpwort, FileEncryptor.EncryptionMode.RC2128, 4096)
                        Application.DoEvents()
                    Else
                        teil = ergebnis
                    End If

                End If
                quellebackup = _dropboxListBox.Items.Item(o).ToString
                Try

                    ' Progress is set to the zero-based index of the file just prepared, before
                    ' its upload.
                    Me.Invoke(New UiCallback(AddressOf SetProgressValue), o.ToString)
                Catch ex As Exception
                End Try
                ' Cancel is checked only between preparing and uploading a file, so a zip, encrypt
                ' or hand-off step already under way finishes first. The work copies of that file
                ' are then removed before returning.
                If _worker3.CancellationPending Then
                    Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringResolver.ResolveString(-896950122))
                    Me.Invoke(New UiCallback(AddressOf SetCurrentFileText), StringResolver.ResolveString(-896949438))
                    Me.Invoke(New UiCallback(AddressOf ResetTotalProgress), StringResolver.ResolveString(-896950122))
                    Me.Invoke(New UiCallback(AddressOf SetStatusText), StringResolver.ResolveString(-896950122))
                    Me.Invoke(New UiCallback(AddressOf ResetFileProgress), StringResolver.ResolveString(-896950122))
                    Me.Invoke(New UiCallback(AddressOf SetStartButtonText), StringResolver.ResolveString(-896957505))
                    BackupCounter += 1
                    Try
                        System.IO.File.Delete(ergebnis)
                    Catch ex As Exception
                    End Try
                    Try
                        ' teil is deleted only when it is a work copy, because in plain mode it
                        ' points at the source file itself.
                        If compress = True Or usezip = True Then System.IO.File.Delete(teil)
                    Catch ex As Exception
                    End Try
                    serviceprovider.Close()
                    Exit Sub
                End If

                zielpfad = quellebackup.Remove(0, 3)


                zielpfad = zielpfad.Replace("\", "/")
                Application.DoEvents()
                Try
                    Application.DoEvents()
                    If My.Computer.FileSystem.FileExists(CStr(_dropboxListBox.Items.Item(o))) Then
                        Try
                            ' This is the parent folder with only two characters removed:
                            ' C:\Data\a.txt gives C:\Data, then C:/Data, then /Data, so it begins
                            ' with a slash.
                            zieldetailname = quellebackup.Remove(quellebackup.LastIndexOf(StringResolver.ResolveString(-896954364)))
                            zieldetailname = zieldetailname.Replace("\", "/")
                            zieldetailname = zieldetailname.Remove(0, 2)
                            Try

                                ' zieldateiname holds the previous folder plus datumstr, so the
                                ' test skips CreateFolder only when datumstr is empty and the
                                ' folder repeats. CreateFolder errors, such as an existing folder,
                                ' are ignored.
                                If zieldateiname <> zieldetailname Then serviceprovider.CreateFolder(datumstr & zieldetailname)
                            Catch ex As Exception
                            End Try
                            ' The file goes into datumstr followed by the parent path. An upload
                            ' error is logged with a fixed message, without the exception text.
                            serviceprovider.UploadFile(teil, datumstr & zieldetailname)
                            zieldateiname = zieldetailname + datumstr
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringResolver.ResolveString(-896960708) & quellebackup)
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringResolver.ResolveString(-896961656))
                        End Try


                    End If
                    ' A listed path that is a directory only gets a matching folder, with a
                    ' resolved separator between datumstr and the relative path.
                    If My.Computer.FileSystem.DirectoryExists(CStr(_dropboxListBox.Items.Item(o))) Then

                        Try
                            zielpfad = zielpfad.Replace("\", "/")

                            serviceprovider.CreateFolder(datumstr & StringResolver.ResolveString(-896958003) & zielpfad)
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringResolver.ResolveString(-896958003) & zielpfad & StringResolver.ResolveString(-896961764))

                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringResolver.ResolveString(-896961740))
                        End Try
                    End If
                Catch ex As Exception
                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringResolver.ResolveString(-896962432) & ex.Message)
                End Try

                ' Work copies are removed after every file, whether or not the upload succeeded,
                ' and failed deletes are ignored.
                If compress = True Then
                    Try
                        System.IO.File.Delete(teil)
                    Catch ex As Exception

                    End Try

                End If

                Try
                    ' ergebnis is deleted in every mode. In the direct branch it names a path in
                    ' the second work folder that was never written, and the error is ignored.
                    System.IO.File.Delete(ergebnis)
                Catch ex As Exception

                End Try



                If usezip = True Then
                    Try
                        System.IO.File.Delete(teil)
                    Catch ex As Exception

                    End Try
                End If

            Next

        End While
        ' Closing connstring here ends the source-folder reader's connection after all rows are
        ' done.
        connstring.Close()
        Dim quellpfad8 As String = String.Empty
        ' Everything up to and including the first separator is removed, so C:\Data\Sub becomes
        ' Data\Sub. With no separator, IndexOf gives -1 and nothing is removed.
        quellpfad8 = quellordner.Remove(0, quellordner.IndexOf(StringResolver.ResolveString(-896954364)) + 1)
        Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringResolver.ResolveString(-896950122))
        Me.Invoke(New UiCallback(AddressOf SetCurrentFileText), StringResolver.ResolveString(-896949438))
        Me.Invoke(New UiCallback(AddressOf ResetTotalProgress), StringResolver.ResolveString(-896950122))
        Me.Invoke(New UiCallback(AddressOf SetStatusText), StringResolver.ResolveString(-896950122))
        Me.Invoke(New UiCallback(AddressOf ResetFileProgress), StringResolver.ResolveString(-896950122))
        Me.Invoke(New UiCallback(AddressOf SetStartButtonText), StringResolver.ResolveString(-896957505))

        serviceprovider.Close()

        ' FinishBackupUi runs after the reset calls and after the provider is closed.
        ' BackupCounter then marks the run as finished.
        Me.Invoke(New UiCallback(AddressOf FinishBackupUi), String.Empty)
        BackupCounter += 1
        Dim maildefault As Boolean = False
        Dim tweet As Boolean = False
        Dim mailto As String = String.Empty
        Dim tweetsent As String = String.Empty
        Dim tweetcontent As String = String.Empty
        Dim tweetmail As String = String.Empty
        ' Notification settings are read only after the backup. A read error shows a message and
        ' leaves both flags False, so no request is sent.
        Try
            conn.Open()
            sql = StringResolver.ResolveString(-896958446)
            Dim run = New SqlCeCommand(sql, conn)
            run.ExecuteNonQuery()
            Dim rd As SqlCeDataReader = run.ExecuteReader
            While (rd.Read())
                If Not IsDBNull(rd(StringResolver.ResolveString(-896932581))) Then maildefault = rd(StringResolver.ResolveString(-896932581))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896932552))) Then tweet = rd(StringResolver.ResolveString(-896932552))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896932593))) Then mailto = rd(StringResolver.ResolveString(-896932593))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896932574))) Then tweetsent = rd(StringResolver.ResolveString(-896932574))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896932526))) Then tweetcontent = rd(StringResolver.ResolveString(-896932526))
                If Not IsDBNull(rd(StringResolver.ResolveString(-896932532))) Then tweetmail = rd(StringResolver.ResolveString(-896932532))
            End While
            rd.Close()
            conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        If maildefault = True Then
            Dim afterbemailmesent As New WebClient
            ' Each notification is a GET to a resolved service URL with the value appended. The
            ' response is not used, and a network error leaves DoWork with an exception.
            Dim s As String = afterbemailmesent.DownloadString(StringResolver.ResolveString(-896958429) & Uri.EscapeDataString(mailto))
        End If
        If tweet = True Then
            Dim tweetapi As New WebClient
            ' The settings values go into the query string URL-encoded.
            Dim temp2 As String = tweetapi.DownloadString(StringResolver.ResolveString(-896958361) & Uri.EscapeDataString(tweetsent) & StringResolver.ResolveString(-896958043) & Uri.EscapeDataString(tweetcontent) & StringResolver.ResolveString(-896957999) & Uri.EscapeDataString(tweetmail))

        End If

    End Sub

End Class
