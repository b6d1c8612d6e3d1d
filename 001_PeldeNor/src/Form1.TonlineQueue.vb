' Runs a queued sync job against a WebDav store on a BackgroundWorker thread. It first reads
' uploader settings, credentials and a per-run-folder flag from a local SQL Server Compact
' database, then opens the remote store through SharpBox. Next it walks a queue of pending rows
' and uploads, deletes or renames the matching remote entry for each row, updating database rows
' as it goes. Files to upload are staged in folders under the executable's directory, optionally
' zipped and encrypted with FileEncryptor, and the staged files are removed at the end of each
' row. Three connections share one database file: con keeps the queue reader open through the loop
' while con2 runs the nested updates and con3 counts rows.
Imports System.Data.SqlServerCe
Imports System.ComponentModel

Imports System.IO
Imports Starksoft.Net.Ftp
Imports Ionic.Zip
Imports System.Reflection
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control write goes through Invoke with a UiCallback or MethodInvoker, because DoWork
    ''' runs on a worker thread. Each stage relies on the settings read near the start, and these do
    ''' not change for the rest of the run.
    ''' </summary>
    Private Sub DoBackupWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _tonlineWorker.DoWork

        Threading.Thread.Sleep(235)

        ' Work goes ahead only when both conditions hold; VB's And evaluates both operands. In
        ' every other case the worker requests its own cancellation and returns. Both paths of the
        ' inner If end in Exit Sub, so the method returns whatever CancellationPending reports.
        If _tonlineCheckBox.Checked = True And _tonlineWorkerLabel.Text = StringResolver.ResolveString(-896950122) Then
        Else
            _tonlineWorker.CancelAsync()
            If _tonlineWorker.CancellationPending = True Then

                Exit Sub
            End If
            Exit Sub
        End If

        Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896936294)})
        ' Basispfad is made to end with the resolved separator so that later plain concatenations
        ' such as Basispfad + subfolder + file name form valid paths.
        Dim Basispfad As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If Not Basispfad.EndsWith(StringResolver.ResolveString(-896954364)) Then Basispfad = Basispfad + StringResolver.ResolveString(-896954364)
        Dim adsicherungsliste As String = String.Empty
        Invoke(New UiCallback(AddressOf SetPhaseText), New Object() {StringResolver.ResolveString(-896936294)})
        ' All three connections use the same connection string. Separate connections let updates
        ' run on con2 while con still has the queue reader open, and let con3 count rows on its
        ' own.
        Dim con As New System.Data.SqlServerCe.SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Dim con2 As New System.Data.SqlServerCe.SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Dim con3 As New System.Data.SqlServerCe.SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Basispfad = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If Not Basispfad.EndsWith(StringResolver.ResolveString(-896954364)) Then Basispfad = Basispfad + StringResolver.ResolveString(-896954364)
        Dim zielordner_temp As String = Basispfad + StringResolver.ResolveString(-896957049)

        Dim dateityp As String = String.Empty
        Dim destinationfolder As String = String.Empty
        Dim datei As String = String.Empty
        Dim oldname As String = String.Empty
        Dim ftppfad As String = String.Empty
        Dim id As Long = 0
        Dim source_uploaded As String = String.Empty
        Dim dest_uploaded As String = String.Empty

        ' The implicit conversion of TextBox2.Text to Integer throws if the box does not hold a
        ' number, which ends DoWork before any database access.
        Dim CPUCount As Integer = TextBox2.Text
        ' Uploader_offline turns on encryption of the file that is uploaded.
        ' Uploader_Versionenzaehlung, Uploader_Datum, Uploader_isoffline and
        ' Uploader_benzeitausblenden each add one FileEncryptor mode, and Uploader_istftppfad
        ' turns on zipping. Each flag stays False when its column is NULL or no settings row
        ' exists.
        Dim Uploader_offline As Boolean = False
        Dim Uploader_Versionenzaehlung As Boolean = False

        Dim Uploader_isoffline As Boolean = False

        Dim Uploader_benzeitausblenden As Boolean = False


        Dim versionspfad As String = String.Empty
        Dim crypt_password As String = String.Empty
        Dim ftp_use_username As String = String.Empty
        Dim ftp_use_password As String = String.Empty

        Dim Uploader_istftppfad As Boolean = False


        Dim soruce_original As String = String.Empty
        Dim dest_original As String = String.Empty
        Dim dest_stageTwoDir As String = String.Empty
        Dim dest_stageThree As String = String.Empty
        ' A cancel that arrived during setup is honoured here, before any connection is opened.
        If _tonlineWorker.CancellationPending = True Then Threading.Thread.Sleep(1000) : Exit Sub

        Dim Uploader_Datum As Boolean = False

        Dim commandstring_var As String
        Dim command As Data.SqlServerCe.SqlCeCommand
        Dim reader As Data.SqlServerCe.SqlCeDataReader

        Try


            con.Open()

            commandstring_var = StringResolver.ResolveString(-896955460)
            command = New Data.SqlServerCe.SqlCeCommand(commandstring_var, con)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()


            ' Each column is assigned only when it is not NULL, so a NULL keeps the default. If
            ' the query returns several rows, the last non-null value of each column wins.
            While reader.Read()

                If IsDBNull(reader(StringResolver.ResolveString(-896928681))) = False Then Uploader_offline = reader(StringResolver.ResolveString(-896928681))

                If IsDBNull(reader(StringResolver.ResolveString(-896927987))) = False Then crypt_password = reader(StringResolver.ResolveString(-896927987))
                If IsDBNull(reader(StringResolver.ResolveString(-896927950))) = False Then Uploader_Versionenzaehlung = reader(StringResolver.ResolveString(-896927950))

                If IsDBNull(reader(StringResolver.ResolveString(-896927964))) = False Then Uploader_Datum = reader(StringResolver.ResolveString(-896927964))

                If IsDBNull(reader(StringResolver.ResolveString(-896928537))) = False Then Uploader_isoffline = reader(StringResolver.ResolveString(-896928537))

                If IsDBNull(reader(StringResolver.ResolveString(-896927954))) = False Then Uploader_benzeitausblenden = reader(StringResolver.ResolveString(-896927954))

                If IsDBNull(reader(StringResolver.ResolveString(-896927920))) = False Then Uploader_istftppfad = reader(StringResolver.ResolveString(-896927920))
            End While


            reader.Close()
            con.Close()

        Catch ex As Exception
            ' After a failure the run still continues, using whatever settings were read before
            ' the exception together with the defaults for the rest.
            MsgBox(ex.Message)

        End Try

        ' Failures here are swallowed, so the remote login falls back to an empty user name and
        ' password.
        Try
            commandstring_var = StringResolver.ResolveString(-896954643)
            con.Open()
            command = New Data.SqlServerCe.SqlCeCommand(commandstring_var, con)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()


            While reader.Read()

                If IsDBNull(reader(StringResolver.ResolveString(-896927987))) = False Then ftp_use_password = reader(StringResolver.ResolveString(-896927987))
                If IsDBNull(reader(StringResolver.ResolveString(-896935130))) = False Then ftp_use_username = reader(StringResolver.ResolveString(-896935130))
            End While


            reader.Close()
            con.Close()

        Catch ex As Exception

        End Try



        ' Now is converted to text with the current culture. Colons become dots and spaces become
        ' hyphens so the text can serve as a remote folder name; for example a time part 13:45:10
        ' becomes 13.45.10.
        Dim str_newversioneintrag As String = Now
        str_newversioneintrag = str_newversioneintrag.Replace(":"c, "."c)
        str_newversioneintrag = StringResolver.ResolveString(-896958003) & str_newversioneintrag.Replace(" "c, "-"c)

        Dim Variable As Boolean = False


        ' This Open is outside any Try, so a failure ends DoWork with an exception that
        ' BackgroundWorker hands to its completion handler.
        con2.Open()

        commandstring_var = StringResolver.ResolveString(-896966554)
        command = New Data.SqlServerCe.SqlCeCommand(commandstring_var, con2)
        command.ExecuteNonQuery()
        reader = command.ExecuteReader()


        While reader.Read()

            If IsDBNull(reader(StringResolver.ResolveString(-896925837))) = False Then Variable = reader(StringResolver.ResolveString(-896925837))
        End While

        ' When the flag read from con2 is False, no per-run folder name is used and remote paths
        ' are built without it. The same flag later decides whether failures of deletes and
        ' renames are logged.
        If Variable = False Then str_newversioneintrag = String.Empty

        con2.Close()

        Dim ziel As New CloudStorage()

        Dim ftp_path As String = StringResolver.ResolveString(-896966212)
        Dim credentials As New GenericNetworkCredentials
        credentials.UserName = ftp_use_username
        credentials.Password = ftp_use_password
        ' The WebDav configuration is built from a fixed resolved URI, and it uses the credentials
        ' from the second query.
        Dim config = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(ftp_path))


        ' If the store cannot be opened, the labels are reset, a log line is added and the run
        ' ends. No database connection is open at this point.
        Try
            ziel.Open(config, credentials)

        Catch ex As Exception
            Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896950122)})
            Invoke(New UiCallback(AddressOf SetCurrentFileText), New Object() {StringResolver.ResolveString(-896949438)})
            Invoke(New UiCallback(AddressOf SetProgressText), New Object() {StringResolver.ResolveString(-896950122)})
            Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896966195)})

            Exit Sub

        End Try

        ' physical_countfilepath counts the rows handled in this run, while countfilepath_database
        ' is the scalar count shown as the total.
        Dim physical_countfilepath As Integer = 0
        Dim countfilepath_database As Integer = 0
        Try
            con3.Open()

            Dim Abfragetext As String = StringResolver.ResolveString(-896966689)

            Dim OkMyDear As New System.Data.SqlServerCe.SqlCeCommand(Abfragetext, con3)
            OkMyDear.ExecuteNonQuery()

            countfilepath_database = OkMyDear.ExecuteScalar

            con3.Close()
            Invoke(New UiCallback(AddressOf SetTotalCountText), New Object() {countfilepath_database.ToString})

            Invoke(New UiCallback(AddressOf SetDoneCountText), New Object() {StringResolver.ResolveString(-896950122)})
            ' con and the reader opened on it stay open for the whole queue loop. Every database
            ' write inside the loop uses con2 instead.
            con.Open()

            commandstring_var = StringResolver.ResolveString(-896966685)
            command = New Data.SqlServerCe.SqlCeCommand(commandstring_var, con)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()

            While reader.Read()

                ' The row variables are declared outside the loop, so a NULL column keeps the
                ' value from the previous row. dest_uploaded and soruce_original both come from
                ' the same column.
                If IsDBNull(reader(StringResolver.ResolveString(-896926666))) = False Then id = reader(StringResolver.ResolveString(-896926666))
                If IsDBNull(reader(StringResolver.ResolveString(-896933047))) = False Then dest_uploaded = reader(StringResolver.ResolveString(-896933047)) : soruce_original = reader(StringResolver.ResolveString(-896933047))
                If IsDBNull(reader(StringResolver.ResolveString(-896932993))) = False Then dest_original = reader(StringResolver.ResolveString(-896932993))
                If IsDBNull(reader(StringResolver.ResolveString(-896933011))) = False Then dateityp = reader(StringResolver.ResolveString(-896933011))

                If soruce_original <> String.Empty Then
                    Invoke(New UiCallback(AddressOf SetCurrentFileText), New Object() {soruce_original})
                    Invoke(New UiCallback(AddressOf SetProgressText), New Object() {StringResolver.ResolveString(-896936294)})
                End If


                ' source_uploaded is the source path with one resolved substring replaced. It is
                ' the key used by the later update and delete statements, while the first update
                ' after an upload uses soruce_original.
                source_uploaded = soruce_original

                If soruce_original.Contains(StringResolver.ResolveString(-896958521)) Then

                    source_uploaded = soruce_original.Replace(StringResolver.ResolveString(-896958521), StringResolver.ResolveString(-896958513))

                End If

                ' At this point dest_stageTwoDir still holds the staged path left by the previous
                ' row, or is empty on the first row.
                If _tonlineWorker.CancellationPending = True Then
                    ' Exit Sub skips the close after the loop, so the reader and con are closed
                    ' here. The staged file is deleted only when encryption is on, because without
                    ' it dest_stageTwoDir can be the user's own source file (see the plain case
                    ' below).
                    Threading.Thread.Sleep(1000) : reader.Close() : con.Close()
                    If Uploader_offline = True Then
                        Try
                            IO.File.Delete(dest_stageTwoDir)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                    Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896950122)})
                    Exit Sub
                End If

                Application.DoEvents()

                Try
                    ' The label is updated before the counter is incremented, so it shows the rows
                    ' finished before this one: 0 while the first row runs, 1 during the second.
                    Invoke(New UiCallback(AddressOf SetDoneCountText), New Object() {physical_countfilepath.ToString})
                Catch exs As Exception
                End Try

                physical_countfilepath = physical_countfilepath + 1

                adsicherungsliste = dest_uploaded

                ' Two resolved type values both take the upload branch. The delete and rename
                ' branches follow as separate If blocks.
                If dateityp = StringResolver.ResolveString(-896958474) Or dateityp = StringResolver.ResolveString(-896958472) Then


                    versionspfad = dest_uploaded


                    ' Staging paths keep only the file name. Two sources with the same name from
                    ' different folders therefore share one staging path; this works only because
                    ' rows are handled one at a time and cleaned up at the end of each row.
                    dest_stageTwoDir = Basispfad + StringResolver.ResolveString(-896966347) + Path.GetFileName(versionspfad)
                    dest_stageThree = Basispfad + StringResolver.ResolveString(-896966361) + Path.GetFileName(versionspfad)
                    If Directory.Exists(Basispfad + StringResolver.ResolveString(-896966347)).Equals(True) Then

                    Else

                        IO.Directory.CreateDirectory(Basispfad + StringResolver.ResolveString(-896966347))

                    End If

                    If Directory.Exists(Basispfad + StringResolver.ResolveString(-896966361)).Equals(True) Then
                    Else
                        IO.Directory.CreateDirectory(Basispfad + StringResolver.ResolveString(-896966361))

                    End If


                    ' A source that PathAccessible accepts is read directly. Any other source is
                    ' passed to an external copier through files in CommonApplicationData, and the
                    ' code waits for that copier before going on.
                    If PathAccessible(versionspfad) = True Then

                        If Uploader_istftppfad = True Then
                            ' The zip is saved next to the stage-two path with one suffix.
                            ' versionspfad is then pointed at the zip, so encryption reads the
                            ' zip, and dest_stageTwoDir gets a second suffix to serve as the
                            ' encrypted output name.
                            Using zip1 As ZipFile = New ZipFile
                                zip1.AddFile(versionspfad)

                                zip1.Save(dest_stageTwoDir + StringResolver.ResolveString(-896958133))
                            End Using

                            versionspfad = dest_stageTwoDir + StringResolver.ResolveString(-896958133) : dest_stageTwoDir = dest_stageTwoDir + StringResolver.ResolveString(-896957476)
                        End If
                        Application.DoEvents()
                        ' Each enabled mode flag calls EncryptFile with the same input and output
                        ' paths, in the order md5b, sha1b, sha512b, whirlpoolb. If no mode flag is
                        ' set, EncryptFile is never called, and the later FileExists check decides
                        ' whether anything is uploaded.
                        If Uploader_offline = True Then

                            Dim mycrypt As New FileEncryptor()

                            If Uploader_Versionenzaehlung = True Then

                                mycrypt.EncryptFile(versionspfad, dest_stageTwoDir, crypt_password, FileEncryptor.EncryptionMode.md5b, 4096)
                            End If
                            If Uploader_Datum = True Then
                                mycrypt.EncryptFile(versionspfad, dest_stageTwoDir, crypt_password, FileEncryptor.EncryptionMode.sha1b, 4096)
                            End If

                            If Uploader_isoffline = True Then
                                mycrypt.EncryptFile(versionspfad, dest_stageTwoDir, crypt_password, FileEncryptor.EncryptionMode.sha512b, 4096)

                            End If

                            If Uploader_benzeitausblenden = True Then
                                mycrypt.EncryptFile(versionspfad, dest_stageTwoDir, crypt_password, FileEncryptor.EncryptionMode.whirlpoolb, 4096)

                            End If

                            Application.DoEvents()

                        Else
                            ' Without encryption, a zipped source is given its suffix by a rename
                            ' in place instead of a copy.
                            If Uploader_istftppfad = True Then
                                Try

                                    Rename(versionspfad, versionspfad + StringResolver.ResolveString(-896958083))
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try

                            Else
                                ' In the plain case nothing is staged: the source file itself
                                ' becomes the file to upload. This is why staged-file deletes are
                                ' guarded by the encryption or zip flags.
                                dest_stageTwoDir = versionspfad
                            End If

                        End If

                    Else

                        ' While ReadCounter returns 1, the code logs once, waits about 7.8
                        ' seconds, then polls every 2.7 seconds until the value changes.
                        If ReadCounter() = 1 Then
                            Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896966318)})
                            Threading.Thread.Sleep(7827)
                            Do While ReadCounter() = 1

                                Threading.Thread.Sleep(2709)
                            Loop
                        End If
                        ' LogToDatabase is called with one resolved value before the handoff and
                        ' another after it, and the progress label is blue for the time in
                        ' between.
                        Call LogToDatabase(StringResolver.ResolveString(-896936294))
                        Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Color.Blue))


                        ' The request file is overwritten with two lines: the source path, then
                        ' the stage-three path the copier should write to.
                        If IO.File.Exists(versionspfad) Then

                            Dim appdat As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                            If Not appdat.EndsWith(StringResolver.ResolveString(-896954364)) Then appdat = appdat + StringResolver.ResolveString(-896954364)

                            Dim savefolder As String = appdat + StringResolver.ResolveString(-896966301)
                            Dim writer As New StreamWriter(savefolder, False)
                            writer.WriteLine(versionspfad)
                            writer.WriteLine(dest_stageThree)


                            writer.Close()

                            savefolder = appdat + StringResolver.ResolveString(-896967022)
                            Dim _Schalter As String = String.Empty
                            Try
                                ' The status file is read once per second until the text before
                                ' the first resolved separator equals the expected value. If the
                                ' file is missing or unreadable, StreamReader throws, which ends
                                ' the wait through the message box so processing continues.
                                Do While _Schalter <> StringResolver.ResolveString(-896957660)


                                    Dim readr As New StreamReader(savefolder)
                                    Dim wholetext As String = readr.ReadToEnd
                                    Dim mysplit() As String = Split(wholetext, StringResolver.ResolveString(-896954200))
                                    _Schalter = mysplit(0)
                                    readr.Close()
                                    Application.DoEvents()
                                    Threading.Thread.Sleep(1000)
                                Loop
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try

                            Application.DoEvents()

                            ' The status file is overwritten with another resolved value so the
                            ' next handoff waits again instead of finding the old answer.
                            writer = New StreamWriter(savefolder, False)
                            writer.WriteLine(StringResolver.ResolveString(-896957649))
                            writer.Close()
                        End If

                        Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Color.Black))

                        Call LogToDatabase(StringResolver.ResolveString(-896950122))


                        Application.DoEvents()
                        If Uploader_istftppfad = True Then



                            ' The entry name in the zip is set to dest_uploaded, the full original
                            ' path, not the staging name. The unzipped copy is then deleted, and
                            ' both staging paths get the zip suffix so the encryption step reads
                            ' and writes the zipped names.
                            Using zipdest As ZipFile = New ZipFile()
                                zipdest.AddFile(dest_stageThree).FileName = dest_uploaded
                                zipdest.Save(dest_stageThree + StringResolver.ResolveString(-896957476))
                            End Using

                            Try
                                IO.File.Delete(dest_stageThree)
                            Catch ex As Exception

                            End Try

                            dest_stageTwoDir = dest_stageTwoDir + StringResolver.ResolveString(-896957476)
                            dest_stageThree = dest_stageThree + StringResolver.ResolveString(-896957476)
                            Application.DoEvents()
                        End If


                        ' With encryption, the copied file is encrypted into dest_stageTwoDir.
                        ' Without it, the stage-three copy itself is what gets uploaded.
                        If Uploader_offline = True Then


                            Dim mycrypt As New FileEncryptor()

                            If Uploader_Versionenzaehlung = True Then

                                mycrypt.EncryptFile(dest_stageThree, dest_stageTwoDir, crypt_password, FileEncryptor.EncryptionMode.md5b, 4096)
                            End If
                            If Uploader_Datum = True Then
                                mycrypt.EncryptFile(dest_stageThree, dest_stageTwoDir, crypt_password, FileEncryptor.EncryptionMode.sha1b, 4096)
                            End If

                            If Uploader_isoffline = True Then
                                mycrypt.EncryptFile(dest_stageThree, dest_stageTwoDir, crypt_password, FileEncryptor.EncryptionMode.sha512b, 4096)

                            End If
                            If Uploader_benzeitausblenden = True Then
                                mycrypt.EncryptFile(dest_stageThree, dest_stageTwoDir, crypt_password, FileEncryptor.EncryptionMode.whirlpoolb, 4096)

                            End If

                            Application.DoEvents()

                        Else
                            dest_stageTwoDir = dest_stageThree


                        End If
                    End If

                    Try
                        ' Removing three characters drops a drive root, and the slashes are turned
                        ' forward: C:\Data\a.txt becomes Data\a.txt, then Data/a.txt. ftppfad is
                        ' never assigned, so it adds nothing to the label.
                        destinationfolder = dest_uploaded.Remove(0, 3)
                        destinationfolder = destinationfolder.Replace("\"c, "/"c)
                        Invoke(New UiCallback(AddressOf SetCurrentFileText), New Object() {ftppfad + destinationfolder})


                        Try
                            Application.DoEvents()
                            ' Only an existing staged file is uploaded. Its remote folder is
                            ' dest_uploaded cut at the last resolved separator; the slashes are
                            ' turned forward and two characters are dropped, one fewer than above,
                            ' so a folder part C:\Data becomes /Data. That folder is placed after
                            ' the run folder name.
                            If My.Computer.FileSystem.FileExists(dest_stageTwoDir) Then

                                Try
                                    Dim ftpsendfolder As String = dest_uploaded.Remove(dest_uploaded.LastIndexOf(StringResolver.ResolveString(-896954364)))
                                    ftpsendfolder = ftpsendfolder.Replace("\"c, "/"c)
                                    ftpsendfolder = ftpsendfolder.Remove(0, 2)
                                    ziel.CreateFolder(StringResolver.ResolveString(-896964746) & str_newversioneintrag & ftpsendfolder)
                                    ziel.UploadFile(dest_stageTwoDir, StringResolver.ResolveString(-896964746) & str_newversioneintrag & ftpsendfolder)
                                    Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967025) & adsicherungsliste})
                                Catch exs As Exception
                                    Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896966904)})

                                    If Uploader_offline = True Then
                                        Try
                                            IO.File.Delete(dest_stageTwoDir)
                                        Catch ex As Exception

                                        End Try

                                    End If
                                    Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896950122)})
                                    Invoke(New UiCallback(AddressOf SetCurrentFileText), New Object() {StringResolver.ResolveString(-896949438)})
                                    Exit Sub

                                End Try

                            End If

                            ' When the queued path is a directory, a matching remote folder is
                            ' created instead of uploading a file.
                            If My.Computer.FileSystem.DirectoryExists(dest_uploaded) Then
                                Try
                                    destinationfolder = destinationfolder.Replace("\"c, "/"c)

                                    ziel.CreateFolder(StringResolver.ResolveString(-896958003) & str_newversioneintrag & destinationfolder)
                                Catch exs As Exception
                                    Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967530) & exs.Message})

                                End Try
                            End If

                        Catch exs As Exception
                            Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967467) & exs.Message})

                        End Try
                        Application.DoEvents()
                        Try
                            con2.Open()

                            ' SqlLiteralText doubles the quotes in values pasted into the SQL
                            ' text. The second statement adds the source's last write time as text
                            ' in the current culture, and a failure of that statement is ignored.
                            Dim querystr As String = StringResolver.ResolveString(-896967429) & SqlLiteralText(soruce_original) & StringResolver.ResolveString(-896959489)

                            Dim _DBupdate As New System.Data.SqlServerCe.SqlCeCommand(querystr, con2)
                            _DBupdate.ExecuteNonQuery()

                            Try
                                querystr = StringResolver.ResolveString(-896959335) & SqlLiteralText(source_uploaded) & StringResolver.ResolveString(-896959276) & IO.File.GetLastWriteTime(soruce_original) & StringResolver.ResolveString(-896959271)
                                _DBupdate = New System.Data.SqlServerCe.SqlCeCommand(querystr, con2)
                                _DBupdate.ExecuteNonQuery()
                            Catch exs As Exception

                            End Try

                            con2.Close()
                        Catch ex As Exception

                            con2.Close()
                            Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896961110) & ex.Message})

                        End Try
                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896958474) & ex.Message})


                    End Try

                End If 'Ende Datei hochladen

                ' Delete branch: the remote path is built the same way as for uploads, with the
                ' drive root dropped and forward slashes. A failed delete is logged only when the
                ' per-run folder flag is False.
                If dateityp = StringResolver.ResolveString(-896959240) Then 'Datei löschen

                    Try
                        destinationfolder = dest_uploaded.Remove(0, 3)
                        Invoke(New UiCallback(AddressOf SetCurrentFileText), New Object() {ftppfad + destinationfolder})

                        Dim ftpdest As String = StringResolver.ResolveString(-896958003) + ftppfad + destinationfolder
                        ftpdest = ftpdest.Replace("\"c, "/"c)


                        Application.DoEvents()

                        Try
                            ziel.DeleteFileSystemEntry(StringResolver.ResolveString(-896964746) & ftpdest)
                            Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967631) & ftpdest & StringResolver.ResolveString(-896961073)})

                        Catch ex As Exception
                            If Variable = False Then Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967648) & ex.Message})

                        End Try

                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967606) & ex.Message})

                    End Try

                    Try
                        con2.Open()

                        ' The delete row is keyed by source_uploaded, escaped the same way as in
                        ' the upload branch.
                        Dim querystr As String = StringResolver.ResolveString(-896967267) & SqlLiteralText(source_uploaded) & StringResolver.ResolveString(-896959052)

                        Dim _DBupdate As New System.Data.SqlServerCe.SqlCeCommand(querystr, con2)

                        _DBupdate.ExecuteNonQuery()
                        con2.Close()

                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967256) & ex.Message})

                    End Try
                End If

                If dateityp = StringResolver.ResolveString(-896959013) Then


                    Try
                        ' The old remote name comes from dest_original without its drive root. The
                        ' new name is only the final segment of dest_uploaded, after its last
                        ' resolved separator, because RenameFileSystemEntry renames in place.
                        oldname = dest_original.Remove(0, 3)
                        destinationfolder = dest_uploaded.Remove(0, 3)
                        destinationfolder = destinationfolder.Remove(0, destinationfolder.LastIndexOf(StringResolver.ResolveString(-896954364)) + 1)
                        Dim ftpdest As String = StringResolver.ResolveString(-896958003) + ftppfad & oldname
                        ftpdest = ftpdest.Replace("\"c, "/"c)


                        Invoke(New UiCallback(AddressOf SetCurrentFileText), New Object() {ftppfad & oldname})
                        Application.DoEvents()
                        ' Both branches make the same rename call and differ only in the message
                        ' logged on failure.
                        If My.Computer.FileSystem.FileExists(ftppfad & oldname) Then
                            Try
                                ziel.RenameFileSystemEntry(StringResolver.ResolveString(-896964746) & ftpdest, destinationfolder)
                                Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967230) & destinationfolder})
                            Catch exs As Exception
                                If Variable = False Then Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967188) & exs.Message})
                            End Try
                        Else
                            Try
                                ziel.RenameFileSystemEntry(StringResolver.ResolveString(-896964746) & ftpdest, destinationfolder)
                                Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967230) & destinationfolder})
                            Catch exs As Exception
                                If Variable = False Then Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967367) & exs.Message})
                            End Try
                        End If

                    Catch exs As Exception
                        Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896967312) & exs.Message})

                    End Try


                    Try
                        Application.DoEvents()
                        Try
                            con2.Open()

                            ' This update is keyed by the numeric id, so no quote escaping is
                            ' needed.
                            Dim querystr As String = StringResolver.ResolveString(-896968060) & CStr(id) & String.Empty

                            Dim _DBupdate As New System.Data.SqlServerCe.SqlCeCommand(querystr, con2)

                            _DBupdate.ExecuteNonQuery()
                            con2.Close()
                        Catch exs As Exception
                            Invoke(New UiCallback(AddressOf AppendLogText), New Object() {exs.Message})
                        End Try

                    Catch exs As Exception
                        Invoke(New UiCallback(AddressOf AppendLogText), New Object() {StringResolver.ResolveString(-896959812) & exs.Message})

                    End Try



                End If

                ' When ModeLabel shows this value, one final update runs, FinishRun is called and
                ' the run ends after the current row. The cleanup at the end of the loop is
                ' skipped.
                If ModeLabel.Text = StringResolver.ResolveString(-896936294) Then

                    Try
                        con2.Open()

                        Dim querystr As String = StringResolver.ResolveString(-896956208)

                        Dim _DBupdate As New System.Data.SqlServerCe.SqlCeCommand(querystr, con2)

                        _DBupdate.ExecuteNonQuery()

                        con2.Close()
                    Catch exs As Exception
                        Invoke(New UiCallback(AddressOf AppendLogText), New Object() {exs.Message})
                    End Try
                    Invoke(New UiCallback(AddressOf FinishRun), New Object() {StringResolver.ResolveString(-896950122)})


                    Exit Sub
                End If


                ' A cancel between rows closes the reader and con, deletes the encrypted staging
                ' file and resets the labels before returning.
                If _tonlineWorker.CancellationPending = True Then
                    Threading.Thread.Sleep(1000) : reader.Close() : con.Close()
                    If Uploader_offline = True Then
                        Try
                            IO.File.Delete(dest_stageTwoDir)
                        Catch ex As Exception

                        End Try
                    End If
                    Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896950122)})
                    Invoke(New UiCallback(AddressOf SetCurrentFileText), New Object() {StringResolver.ResolveString(-896949438)})
                    Invoke(New UiCallback(AddressOf SetProgressText), New Object() {StringResolver.ResolveString(-896950122)})
                    Exit Sub
                End If
                ' Per-row cleanup. The encrypted output is deleted only when encryption is on, and
                ' the zipped output only when zipping is on, because in the plain case
                ' dest_stageTwoDir is the source file. The stage-three copy is always deleted, and
                ' delete failures are ignored.
                If Uploader_offline = True Then


                Try

                    IO.File.Delete(dest_stageTwoDir)
                Catch ex As Exception

                End Try

                End If
                Try
                    IO.File.Delete(dest_stageThree)
                Catch ex As Exception

                End Try

                If Uploader_istftppfad = True Then
                    Try

                        IO.File.Delete(dest_stageTwoDir)
                    Catch ex As Exception

                    End Try

                End If


            End While


            reader.Close()
            con.Close()

        Catch ex As Exception

            Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896950122)})
            Invoke(New UiCallback(AddressOf SetCurrentFileText), New Object() {StringResolver.ResolveString(-896949438)})
            Invoke(New UiCallback(AddressOf AppendLogText), New Object() {ex.Message})

            ziel.Close()

        End Try
        ' This final label reset runs after both a normal end and a caught error, leaving the
        ' progress and done-count labels at their idle text.
        Try

            Invoke(New UiCallback(AddressOf SetCurrentFileText), New Object() {StringResolver.ResolveString(-896949438)})
            Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896950122)})
        Catch exa As Exception
            MsgBox(exa.Message)
        End Try


        ziel.Close()



        Invoke(New UiCallback(AddressOf SetProgressText), New Object() {StringResolver.ResolveString(-896950122)})

        Invoke(New UiCallback(AddressOf SetDoneCountText), New Object() {StringResolver.ResolveString(-896950122)})

    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal: it's.txt
    ''' becomes it''s.txt. Nothing is passed through unchanged.
    ''' </summary>
    Private Shared Function SqlLiteralText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

End Class
