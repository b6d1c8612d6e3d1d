Imports System.Data.SqlServerCe
Imports AppLimit.CloudComputing.SharpBox
Imports Ionic.Zip

Partial Public Class Form1

    ''' <summary>
    ''' Runs on _various2Worker's background thread and performs one whole cloud backup pass. It
    ''' loads the encryption and versioning settings and the WebDav server credentials from the
    ''' local SQL CE database, then opens the cloud storage. It then walks the queued rows of a
    ''' work-list query. Each row either uploads a file, deletes a cloud entry or renames one, and
    ''' afterwards updates the database. All UI changes go through Me.Invoke with UiCallback,
    ''' because the form's controls belong to the UI thread.
    ''' </summary>
    Private Sub BackupInBackground(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _various2Worker.DoWork
        Threading.Thread.Sleep(215)

        ' The pass starts only when the checkbox is ticked and the worker label holds the idle
        ' value. That same value is written back to stat on every exit path, so a second pass
        ' cannot start while one is running. Both operands of And are always evaluated.
        If _various2CheckBox.Checked And _various2WorkerLabel.Text = StringTable.ResolveString(-896950122) Then

            Me.Invoke(New UiCallback(AddressOf stat), StringTable.ResolveString(-896936294))

            Dim pfad As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            If Not pfad.EndsWith(StringTable.ResolveString(-896954364)) Then
                pfad += StringTable.ResolveString(-896954364)
            End If

            Dim backupsqlpfad As String = String.Empty

            Me.Invoke(New UiCallback(AddressOf ProgressBar1Reset), StringTable.ResolveString(-896936294))

            ' Three connections share one connection string. conSQLCE holds the open work-list
            ' reader during the loop, so the per-row update statements need their own connection,
            ' conSQLCE_Free. conSQLCEfr is used only for the row count.
            Dim conSQLCE As New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))
            Dim conSQLCE_Free As New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))
            Dim conSQLCEfr As New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))
            pfad = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            If Not pfad.EndsWith(StringTable.ResolveString(-896954364)) Then
                pfad += StringTable.ResolveString(-896954364)
            End If

            Dim Ordnerlanglaufzeit As String = pfad & StringTable.ResolveString(-896957049)
            Dim relatpfad As String = String.Empty
            Dim strAbsender As String = String.Empty
            Dim quelle As String = String.Empty
            Dim orgzipziel As String = String.Empty
            Dim orgziel As String = String.Empty
            ' Row variables are declared outside the loop. A row whose column is DBNull therefore
            ' keeps the previous row's value for that field instead of an empty one.
            Dim datensatzid As Long = 0
            Dim datensicherungtyp As String = String.Empty
            Dim dateiname As String = String.Empty
            Dim altname As String = String.Empty
            ' The text of the nudcompress control must parse as an integer, or CInt throws here
            ' before any database work starts.
            Dim codeStart As Integer = CInt(nudcompress.Text)
            Dim verschlDes As Boolean = False
            Dim verschlAes As Boolean = False
            Dim verschlTripleDes As Boolean = False
            Dim verschlRc2 As Boolean = False
            Dim strzippasswort As String = String.Empty
            Dim cloudserverpw As String = String.Empty
            Dim cloudserverusername As String = String.Empty
            Dim datensicherungzip As Boolean = False
            Dim sourcefilepath As String = String.Empty
            Dim destfilepath As String = String.Empty
            Dim destfilepathzip As String = String.Empty
            Dim relativsourcefilepath As String = String.Empty

            If _various2Worker.CancellationPending Then
                Threading.Thread.Sleep(1000)
                Exit Sub
            End If

            Dim versionsbackup As Boolean = False
            Dim selektsyssql As String
            Dim cmd As SqlCeCommand
            Dim rdr As SqlCeDataReader

            ' Reads the backup settings: the encrypt flag, the password, the four cipher flags and
            ' the versioning flag. If several rows come back, the last row's non-null values win.
            ' Any failure is shown in a message box, and the run goes on with the defaults
            ' declared above.
            Try
                conSQLCE.Open()
                selektsyssql = StringTable.ResolveString(-896955460)
                cmd = New SqlCeCommand(selektsyssql, conSQLCE)
                cmd.ExecuteNonQuery()
                rdr = cmd.ExecuteReader()
                While rdr.Read
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896928418))) Then
                        datensicherungzip = CBool(rdr(StringTable.ResolveString(-896928418)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896927987))) Then
                        strzippasswort = CStr(rdr(StringTable.ResolveString(-896927987)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896927950))) Then
                        verschlDes = CBool(rdr(StringTable.ResolveString(-896927950)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896927964))) Then
                        verschlAes = CBool(rdr(StringTable.ResolveString(-896927964)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896928537))) Then
                        verschlTripleDes = CBool(rdr(StringTable.ResolveString(-896928537)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896927954))) Then
                        verschlRc2 = CBool(rdr(StringTable.ResolveString(-896927954)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896927920))) Then
                        versionsbackup = CBool(rdr(StringTable.ResolveString(-896927920)))
                    End If
                End While
                rdr.Close()
                conSQLCE.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' Reads the server name and credentials for the cloud account. Failures are swallowed,
            ' which leaves empty strings that make the cloud open below fail.
            Dim server_free As String = String.Empty
            Try
                selektsyssql = StringTable.ResolveString(-896954946)
                conSQLCE.Open()
                cmd = New SqlCeCommand(selektsyssql, conSQLCE)
                cmd.ExecuteNonQuery()
                rdr = cmd.ExecuteReader()
                While rdr.Read
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896927987))) Then
                        cloudserverpw = CStr(rdr(StringTable.ResolveString(-896927987)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896935130))) Then
                        cloudserverusername = CStr(rdr(StringTable.ResolveString(-896935130)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896928010))) Then
                        server_free = CStr(rdr(StringTable.ResolveString(-896928010)))
                    End If
                End While
                rdr.Close()
                conSQLCE.Close()
            Catch ex As Exception
            End Try

            Dim cloudserverip As String = String.Empty
            Try
                ' Looks up the server address by server_free. Single quotes are doubled so that a
                ' name like O'Neil stays inside the SQL string literal.
                selektsyssql = StringTable.ResolveString(-896970125) & server_free.Replace("'", "''") & StringTable.ResolveString(-896956961)
                conSQLCE.Open()
                cmd = New SqlCeCommand(selektsyssql, conSQLCE)
                cmd.ExecuteNonQuery()
                rdr = cmd.ExecuteReader()
                While rdr.Read
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896928024))) Then
                        cloudserverip = CStr(rdr(StringTable.ResolveString(-896928024)))
                    End If
                End While
                rdr.Close()
                conSQLCE.Close()
            Catch ex As Exception
            End Try

            ' Builds a per-run folder name from the current time in the current culture's format.
            ' Colons and slashes become dots and the space becomes a hyphen, so "hh:mm:ss" becomes
            ' "hh.mm.ss". The result is a valid folder segment.
            Dim autsave_zeit As String = CStr(Now)
            autsave_zeit = autsave_zeit.Replace(":"c, "."c)
            autsave_zeit = autsave_zeit.Replace("/"c, "."c)
            autsave_zeit = StringTable.ResolveString(-896958003) & autsave_zeit.Replace(" "c, "-"c)

            Dim neueversion As Boolean = False

            ' This block has no Try. A database error here leaves DoWork, and BackgroundWorker
            ' reports it through RunWorkerCompleted.
            conSQLCE_Free.Open()
            selektsyssql = StringTable.ResolveString(-896970334)
            cmd = New SqlCeCommand(selektsyssql, conSQLCE_Free)
            cmd.ExecuteNonQuery()
            rdr = cmd.ExecuteReader()
            While rdr.Read
                If Not IsDBNull(rdr(StringTable.ResolveString(-896925837))) Then
                    neueversion = CBool(rdr(StringTable.ResolveString(-896925837)))
                End If
            End While
            ' When the versioning flag read here is off, the timestamp segment is dropped. Every
            ' run then uploads into the same cloud folder tree instead of a new one per run.
            If neueversion = False Then
                autsave_zeit = String.Empty
            End If
            conSQLCE_Free.Close()

            ' ############ Begin Cloud ########################
            Dim server_cloud As CloudStorage = New CloudStorage()

            Dim ftppath_string_cloud As String = cloudserverip

            Dim newCredentials As StorageProvider.GenericNetworkCredentials = New StorageProvider.GenericNetworkCredentials()
            newCredentials.UserName = cloudserverusername
            newCredentials.Password = cloudserverpw


            Try
                ' The server address must be a valid absolute URI. A malformed or empty one throws
                ' here, as does a failed login. Either way, the run logs the failure, resets the
                ' status, text and progress style, and ends before any row is processed.
                Dim connectionInfo As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(ftppath_string_cloud))
                server_cloud.Open(connectionInfo, newCredentials)
            Catch ex As Exception
                Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896969787))
                Me.Invoke(New UiCallback(AddressOf stat), StringTable.ResolveString(-896950122))
                Me.Invoke(New UiCallback(AddressOf ausgabeaktuelledatei), StringTable.ResolveString(-896949438))
                Me.Invoke(New UiCallback(AddressOf ProgressBar1Style), StringTable.ResolveString(-896950122))
                Exit Sub
            End Try
            ' ############ End Cloud ########################

            Dim dateizaehler As Integer = 0
            Dim dateianzahlcountsql As Integer = 0

            ' The count query sets the progress bar maximum before the loop. It is assumed to
            ' count the same rows that the work-list query below returns.
            Try
                conSQLCEfr.Open()
                Dim selStr6 As String = StringTable.ResolveString(-896973085)
                Dim cmdpj As SqlCeCommand = New SqlCeCommand(selStr6, conSQLCEfr)
                cmdpj.ExecuteNonQuery()
                dateianzahlcountsql = CInt(cmdpj.ExecuteScalar())
                conSQLCEfr.Close()
                Me.Invoke(New UiCallback(AddressOf ProgressBar1Maximum), dateianzahlcountsql.ToString())
                Me.Invoke(New UiCallback(AddressOf ProgressBar1Value), StringTable.ResolveString(-896950122))

                conSQLCE.Open()
                selektsyssql = StringTable.ResolveString(-896973251)
                cmd = New SqlCeCommand(selektsyssql, conSQLCE)
                cmd.ExecuteNonQuery()
                rdr = cmd.ExecuteReader()

                ' Each row supplies an id, a source path, a rename source path and an action type.
                ' The action type selects one of three branches: upload, delete or rename.
                While rdr.Read
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896926666))) Then
                        datensatzid = CLng(rdr(StringTable.ResolveString(-896926666)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896933047))) Then
                        quelle = CStr(rdr(StringTable.ResolveString(-896933047)))
                        relatpfad = CStr(rdr(StringTable.ResolveString(-896933047)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896932993))) Then
                        orgzipziel = CStr(rdr(StringTable.ResolveString(-896932993)))
                    End If
                    If Not IsDBNull(rdr(StringTable.ResolveString(-896933011))) Then
                        datensicherungtyp = CStr(rdr(StringTable.ResolveString(-896933011)))
                    End If
                    If relatpfad <> String.Empty Then
                        Me.Invoke(New UiCallback(AddressOf ausgabeaktuelledatei), relatpfad)
                        Me.Invoke(New UiCallback(AddressOf ProgressBar1Style), StringTable.ResolveString(-896936294))
                    End If
                    ' relativsourcefilepath is the form of the path used as the key in the update
                    ' statements. Any occurrence of one resolved substring is swapped for another.
                    ' relatpfad itself keeps the raw path for file-system calls.
                    relativsourcefilepath = relatpfad
                    If relatpfad.Contains(StringTable.ResolveString(-896958521)) Then
                        relativsourcefilepath = relatpfad.Replace(StringTable.ResolveString(-896958521), StringTable.ResolveString(-896958513))
                    End If
                    ' When cancelled, the open reader and connection are closed first. With
                    ' encryption on, destfilepath holds the last temporary encrypted file, so it
                    ' is deleted. Without encryption, destfilepath can point at an original source
                    ' file, which must not be deleted.
                    If _various2Worker.CancellationPending Then
                        System.Threading.Thread.Sleep(1000)
                        rdr.Close()
                        conSQLCE.Close()
                        If datensicherungzip = True Then
                            Try
                                System.IO.File.Delete(destfilepath)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                        Me.Invoke(New UiCallback(AddressOf stat), StringTable.ResolveString(-896950122))
                        Exit Sub
                    End If

                    Application.DoEvents()
                    Try
                        ' The bar is set to the counter before it is incremented, so it shows rows
                        ' already finished. For example, on the third row it shows 2 of the
                        ' maximum.
                        Me.Invoke(New UiCallback(AddressOf ProgressBar1Value), dateizaehler.ToString())
                    Catch ex As Exception
                    End Try
                    dateizaehler += 1

                    backupsqlpfad = quelle

                    ' Upload branch. Two action values share it.
                    If datensicherungtyp = StringTable.ResolveString(-896958474) Or datensicherungtyp = StringTable.ResolveString(-896958472) Then

                        sourcefilepath = quelle
                        ' Both working paths keep only the file name, placed in two working
                        ' folders under the program directory. Two sources with the same file name
                        ' map to the same working file. This works only because each row's working
                        ' files are deleted at the end of its iteration.
                        destfilepath = pfad & StringTable.ResolveString(-896970266) & System.IO.Path.GetFileName(sourcefilepath)
                        destfilepathzip = pfad & StringTable.ResolveString(-896970466) & System.IO.Path.GetFileName(sourcefilepath)

                        If Not System.IO.Directory.Exists(pfad & StringTable.ResolveString(-896970266)) Then
                            System.IO.Directory.CreateDirectory(pfad & StringTable.ResolveString(-896970266))
                        End If

                        If Not System.IO.Directory.Exists(pfad & StringTable.ResolveString(-896970466)) Then
                            System.IO.Directory.CreateDirectory(pfad & StringTable.ResolveString(-896970466))
                        End If

                        ' If the source is directly accessible, it is processed here. Otherwise it
                        ' goes through the file handoff in the Else part.
                        If PathAccessible(sourcefilepath) Then

                            ' Versioning wraps the source in a zip next to destfilepath. From then
                            ' on, that zip is the file to encrypt or upload, and destfilepath gets
                            ' the version suffix.
                            If versionsbackup = True Then
                                Using zip As ZipFile = New ZipFile()
                                    zip.AddFile(sourcefilepath)
                                    zip.Save(destfilepath & StringTable.ResolveString(-896958133))
                                End Using
                                sourcefilepath = destfilepath & StringTable.ResolveString(-896958133)
                                destfilepath += StringTable.ResolveString(-896957476)
                            End If

                            Application.DoEvents()

                            If datensicherungzip = True Then

                                Dim oZip As New FileEncryptor()

                                ' Each enabled cipher writes to the same destfilepath, in the
                                ' order Des, Aes, TripleDes, Rc2. If several flags are set, each
                                ' one writes the same output path in turn. A 4096 block/buffer
                                ' size is passed to every call.
                                If verschlDes = True Then
                                    oZip.EncryptFile(sourcefilepath, destfilepath, strzippasswort, FileEncryptor.EncryptionMode.Des, 4096)
                                End If

                                If verschlAes = True Then
                                    oZip.EncryptFile(sourcefilepath, destfilepath, strzippasswort, FileEncryptor.EncryptionMode.Aes, 4096)
                                End If

                                If verschlTripleDes = True Then
                                    oZip.EncryptFile(sourcefilepath, destfilepath, strzippasswort, FileEncryptor.EncryptionMode.TripleDes, 4096)
                                End If

                                If verschlRc2 = True Then
                                    oZip.EncryptFile(sourcefilepath, destfilepath, strzippasswort, FileEncryptor.EncryptionMode.Rc2, 4096)
                                End If

                                Application.DoEvents()

                            Else
                                ' Without encryption, a versioned zip is renamed in place. A plain
                                ' source is uploaded as-is, since destfilepath is simply pointed
                                ' at it.
                                If versionsbackup = True Then
                                    Try
                                        Rename(sourcefilepath, sourcefilepath & StringTable.ResolveString(-896958083))
                                    Catch ex As Exception
                                        MsgBox(ex.Message)
                                    End Try
                                Else
                                    destfilepath = sourcefilepath
                                End If
                            End If

                        Else
                            ' While ReadCounter reports 1, the run logs once and then polls every
                            ' 2709 ms until the value changes. There is no time limit.
                            If ReadCounter() = 1 Then
                                Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896969898))
                                Threading.Thread.Sleep(7827)

                                While ReadCounter() = 1
                                    Threading.Thread.Sleep(2709)
                                End While

                            End If

                            ' The database log and the blue label color mark the period spent
                            ' waiting on the handoff. Both are reset after it, at the black-color
                            ' and second log calls below.
                            LogToDatabase(StringTable.ResolveString(-896936294))
                            Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Drawing.Color.Blue))

                            ' If the source does not even exist, the handoff is skipped. The code
                            ' still goes on to upload whatever is at destfilepathzip.
                            If System.IO.File.Exists(sourcefilepath) Then

                                Dim sudypath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
                                If Not sudypath.EndsWith(StringTable.ResolveString(-896954364)) Then
                                    sudypath += StringTable.ResolveString(-896954364)
                                End If
                                Dim sourcefilepath_data As String = sudypath & StringTable.ResolveString(-896970445)
                                ' The request file in the common application data folder is
                                ' overwritten with two lines: the source path, then the working
                                ' path where the copy is expected.
                                Dim sWriter As New System.IO.StreamWriter(sourcefilepath_data, False)
                                sWriter.WriteLine(sourcefilepath)
                                sWriter.WriteLine(destfilepathzip)
                                sWriter.Close()

                                sourcefilepath_data = sudypath & StringTable.ResolveString(-896970451)
                                Dim eantwort As String = String.Empty

                                Try

                                    ' Re-reads the response file once a second until its first
                                    ' field, split on a resolved delimiter, equals the expected
                                    ' answer. Read errors, such as the file being missing or
                                    ' locked, are ignored and retried. The loop never ends if that
                                    ' answer never appears.
                                    While eantwort <> StringTable.ResolveString(-896957660)

                                        Try
                                            Dim eReader As System.IO.StreamReader = New System.IO.StreamReader(sourcefilepath_data)
                                            Dim eread As String = eReader.ReadToEnd()
                                            Dim strArr2 As String() = Split(eread, StringTable.ResolveString(-896954200))
                                            eantwort = strArr2(0)
                                            eReader.Close()
                                        Catch
                                        End Try
                                        Application.DoEvents()

                                        System.Threading.Thread.Sleep(1000)

                                    End While

                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                                Application.DoEvents()

                                ' The response file is overwritten right after the answer is seen.
                                ' Otherwise the next row's poll would find the old answer and
                                ' continue before its own copy is ready.
                                sWriter = New System.IO.StreamWriter(sourcefilepath_data, False)
                                sWriter.WriteLine(StringTable.ResolveString(-896957649))
                                sWriter.Close()

                            End If

                            Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Drawing.Color.Black))

                            LogToDatabase(StringTable.ResolveString(-896950122))
                            Application.DoEvents()

                            ' The copied file is zipped with its entry named after the full source
                            ' path quelle. The unzipped copy is deleted. Both paths then get the
                            ' version suffix, so encryption and upload use the zip.
                            If versionsbackup = True Then
                                Using zip As ZipFile = New ZipFile()
                                    zip.AddFile(destfilepathzip).FileName = quelle
                                    zip.Save(destfilepathzip & StringTable.ResolveString(-896957476))
                                End Using
                                Try
                                    System.IO.File.Delete(destfilepathzip)
                                Catch ex As Exception
                                End Try
                                destfilepath += StringTable.ResolveString(-896957476)
                                destfilepathzip += StringTable.ResolveString(-896957476)
                                Application.DoEvents()

                            End If

                            If datensicherungzip = True Then

                                Dim oZip As New FileEncryptor()

                                If verschlDes = True Then
                                    oZip.EncryptFile(destfilepathzip, destfilepath, strzippasswort, FileEncryptor.EncryptionMode.Des, 4096)
                                End If

                                If verschlAes = True Then
                                    oZip.EncryptFile(destfilepathzip, destfilepath, strzippasswort, FileEncryptor.EncryptionMode.Aes, 4096)
                                End If

                                If verschlTripleDes = True Then
                                    oZip.EncryptFile(destfilepathzip, destfilepath, strzippasswort, FileEncryptor.EncryptionMode.TripleDes, 4096)
                                End If

                                If verschlRc2 = True Then
                                    oZip.EncryptFile(destfilepathzip, destfilepath, strzippasswort, FileEncryptor.EncryptionMode.Rc2, 4096)
                                End If

                                Application.DoEvents()
                            Else

                                ' Without encryption, the copied (or zipped) working file itself
                                ' becomes the upload file.
                                destfilepath = destfilepathzip
                            End If

                        End If

                        Try

                            ' Drops the first three characters and turns backslashes into slashes.
                            ' For example, "C:\Data\a.txt" becomes "Data/a.txt". A source shorter
                            ' than three characters throws and is logged by the outer Catch.
                            dateiname = quelle.Remove(0, 3)
                            dateiname = dateiname.Replace("\"c, "/"c)
                            Me.Invoke(New UiCallback(AddressOf ausgabeaktuelledatei), orgziel & dateiname)

                            Try
                                Application.DoEvents()

                                ' Upload happens only if the prepared file exists. The database
                                ' updates below still run for this row even when nothing was
                                ' uploaded.
                                If My.Computer.FileSystem.FileExists(destfilepath) Then
                                    Try

                                        ' The cloud folder is built from the source's directory:
                                        ' the source is cut at its last separator, slashes are
                                        ' converted and the first two characters are removed. It
                                        ' is then placed under the root prefix and the run's
                                        ' timestamp segment. The folder is created before the
                                        ' upload so that the target exists.
                                        Dim cloudsubfolder As String = quelle.Remove(quelle.LastIndexOf(StringTable.ResolveString(-896954364)))
                                        cloudsubfolder = cloudsubfolder.Replace("\"c, "/"c)
                                        cloudsubfolder = cloudsubfolder.Remove(0, 2)
                                        server_cloud.CreateFolder(StringTable.ResolveString(-896964746) & autsave_zeit & cloudsubfolder) ' Ordner erstellen
                                        server_cloud.UploadFile(destfilepath, StringTable.ResolveString(-896964746) & autsave_zeit & cloudsubfolder)
                                        Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896970619) & backupsqlpfad)
                                    Catch ex As Exception
                                        ' An upload failure ends the whole run, not just this row.
                                        ' The temporary encrypted file is removed first, and the
                                        ' status and current-file text are reset.
                                        Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896971916) & ex.Message)

                                        If datensicherungzip = True Then
                                            Try
                                                System.IO.File.Delete(destfilepath)
                                            Catch exx1 As Exception
                                            End Try
                                        End If
                                        Me.Invoke(New UiCallback(AddressOf stat), StringTable.ResolveString(-896950122))
                                        Me.Invoke(New UiCallback(AddressOf ausgabeaktuelledatei), StringTable.ResolveString(-896949438))
                                        Exit Sub
                                    End Try
                                End If
                                ' If the source is a directory, only a matching cloud folder is
                                ' created and nothing is uploaded. Folder errors are logged and
                                ' the run goes on.
                                If My.Computer.FileSystem.DirectoryExists(quelle) Then

                                    Try
                                        dateiname = dateiname.Replace("\"c, "/"c)
                                        server_cloud.CreateFolder(StringTable.ResolveString(-896958003) & autsave_zeit & dateiname) ' Ordner erstellen

                                    Catch ex As Exception
                                        Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972643))
                                    End Try
                                End If
                            Catch ex As Exception
                                Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972575))
                            End Try

                            Application.DoEvents()

                            Try

                                conSQLCE_Free.Open()

                                ' The first statement is keyed by relativsourcefilepath. The
                                ' second also records the source's last write time, converted to
                                ' text in the current culture. A failure of the second statement
                                ' is ignored.
                                Dim insertcmd4 As String = StringTable.ResolveString(-896973248) & relativsourcefilepath & StringTable.ResolveString(-896959489)
                                Dim cmd4 As SqlCeCommand = New SqlCeCommand(insertcmd4, conSQLCE_Free)
                                cmd4.ExecuteNonQuery()
                                Try
                                    insertcmd4 = StringTable.ResolveString(-896959335) & relativsourcefilepath & StringTable.ResolveString(-896959276) & CStr(System.IO.File.GetLastWriteTime(relatpfad)) & StringTable.ResolveString(-896959271)
                                    cmd4 = New SqlCeCommand(insertcmd4, conSQLCE_Free)
                                    cmd4.ExecuteNonQuery()
                                Catch ex As Exception

                                End Try

                                conSQLCE_Free.Close()
                            Catch ex As Exception
                                ' The connection is closed on failure too. SqlCeConnection.Open
                                ' throws on a connection that is already open, so this keeps the
                                ' next row's Open working.
                                conSQLCE_Free.Close()
                                Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), StringTable.ResolveString(-896961110) & ex.Message)
                            End Try
                        Catch ex As Exception

                            Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), StringTable.ResolveString(-896958474) & ex.Message)
                        End Try

                    End If

                    ' Delete branch. orgziel is never assigned in this method and stays empty, so
                    ' the cloud path is the resolved prefix plus the source without its first
                    ' three characters, with forward slashes.
                    If datensicherungtyp = StringTable.ResolveString(-896959240) Then

                        Try

                            dateiname = quelle.Remove(0, 3)
                            Me.Invoke(New UiCallback(AddressOf ausgabeaktuelledatei), orgziel & dateiname)
                            Dim pfadname0 As String = StringTable.ResolveString(-896958003) & orgziel & dateiname
                            pfadname0 = pfadname0.Replace("\"c, "/"c)
                            Application.DoEvents()

                            Try
                                server_cloud.DeleteFileSystemEntry(StringTable.ResolveString(-896964746) & pfadname0)

                                Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972392) & pfadname0 & StringTable.ResolveString(-896961073))

                            Catch exf As Exception
                                ' Delete errors are logged only when the versioning flag is off.
                                If neueversion = False Then
                                    Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972413) & exf.Message)
                                End If

                            End Try

                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972371) & ex.Message)
                        End Try

                        Try

                            conSQLCE_Free.Open()
                            Dim insertcmd5 As String = StringTable.ResolveString(-896972924) & relativsourcefilepath & StringTable.ResolveString(-896959052)
                            Dim cmd5 As SqlCeCommand = New SqlCeCommand(insertcmd5, conSQLCE_Free)
                            cmd5.ExecuteNonQuery()
                            conSQLCE_Free.Close()
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972543) & ex.Message)
                        End Try

                    End If

                    ' Rename branch. The old cloud name comes from orgzipziel minus its first
                    ' three characters. The new name is only the last segment of the source. If
                    ' the source has no separator, LastIndexOf returns -1, nothing is removed and
                    ' the whole remainder is used.
                    If datensicherungtyp = StringTable.ResolveString(-896959013) Then

                        Try
                            altname = orgzipziel.Remove(0, 3)
                            dateiname = quelle.Remove(0, 3)
                            dateiname = dateiname.Remove(0, dateiname.LastIndexOf(StringTable.ResolveString(-896954364)) + 1)
                            Dim zielname3 As String = StringTable.ResolveString(-896958003) & orgziel & altname
                            zielname3 = zielname3.Replace("\"c, "/"c)
                            Me.Invoke(New UiCallback(AddressOf ausgabeaktuelledatei), orgziel & altname)

                            Application.DoEvents()

                            ' Both arms issue the same rename. They differ only in which failure
                            ' message is logged, which depends on whether the old name exists
                            ' locally.
                            If My.Computer.FileSystem.FileExists(orgziel & altname) = True Then

                                Try

                                    server_cloud.RenameFileSystemEntry(StringTable.ResolveString(-896964746) & zielname3, dateiname)
                                    Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972493) & dateiname)

                                Catch ex As Exception
                                    If neueversion = False Then
                                        Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972459) & ex.Message)
                                    End If

                                End Try
                            Else

                                Try

                                    server_cloud.RenameFileSystemEntry(StringTable.ResolveString(-896964746) & zielname3, dateiname)
                                    Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972493) & dateiname)

                                Catch ex As Exception
                                    If neueversion = False Then
                                        Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896972418) & ex.Message)
                                    End If

                                End Try
                            End If

                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), server_free & StringTable.ResolveString(-896973175) & ex.Message)

                        End Try

                        Try
                            Application.DoEvents()
                            Try

                                conSQLCE_Free.Open()
                                ' This update is keyed by the numeric row id, unlike the other two
                                ' branches, which key by path.
                                Dim insertcmd4 As String = StringTable.ResolveString(-896972839) & CStr(datensatzid) & String.Empty
                                Dim cmd4 As SqlCeCommand = New SqlCeCommand(insertcmd4, conSQLCE_Free)
                                cmd4.ExecuteNonQuery()
                                conSQLCE_Free.Close()
                            Catch ex As Exception
                                Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), ex.Message)
                            End Try

                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), StringTable.ResolveString(-896959812) & ex.Message)

                        End Try
                    End If

                    ' A stop request in StopStatusLabel is checked once per row, after the row's
                    ' work is done. The stop is recorded in the database, BackupGestoppt is
                    ' notified and the run ends.
                    If StopStatusLabel.Text = StringTable.ResolveString(-896936294) Then
                        Try
                            conSQLCE_Free.Open()
                            Dim insertcmd6 As String = StringTable.ResolveString(-896956410)
                            Dim cmd6 As SqlCeCommand = New SqlCeCommand(insertcmd6, conSQLCE_Free)
                            cmd6.ExecuteNonQuery()
                            conSQLCE_Free.Close()
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), ex.Message)
                        End Try
                        Me.Invoke(New UiCallback(AddressOf BackupGestoppt), StringTable.ResolveString(-896950122))
                        Exit Sub
                    End If

                    ' This check uses _stratoWorker's cancellation flag, not _various2Worker's. It
                    ' applies the same cleanup as the earlier cancel check and also resets the
                    ' file text and progress style.
                    If _stratoWorker.CancellationPending Then
                        System.Threading.Thread.Sleep(1000)
                        rdr.Close() ' Verbindung zur Datenbank schliessen
                        conSQLCE.Close() ' Verbindung Datenbank wieder schliessen
                        If datensicherungzip = True Then
                            Try
                                System.IO.File.Delete(destfilepath)
                            Catch ex As Exception
                            End Try
                        End If
                        Me.Invoke(New UiCallback(AddressOf stat), StringTable.ResolveString(-896950122))
                        Me.Invoke(New UiCallback(AddressOf ausgabeaktuelledatei), StringTable.ResolveString(-896949438))
                        Me.Invoke(New UiCallback(AddressOf ProgressBar1Style), StringTable.ResolveString(-896950122))
                        Exit Sub
                    End If

                    ' Per-row cleanup. The working copy at destfilepathzip is always deleted, and
                    ' File.Delete does not throw for a path that does not exist. destfilepath is
                    ' deleted only when encryption or versioning made it a temporary file; in the
                    ' plain case it is the original source.
                    If datensicherungzip = True Then
                        Try
                            System.IO.File.Delete(destfilepath)
                        Catch ex As Exception
                        End Try
                    End If

                    Try
                        System.IO.File.Delete(destfilepathzip)
                    Catch ex As Exception
                    End Try

                    If versionsbackup = True Then
                        Try
                            System.IO.File.Delete(destfilepath)
                        Catch ex As Exception
                        End Try
                    End If
                End While

                ' The reader and conSQLCE are closed only after the last row. They stay open for
                ' the whole loop, which is why the per-row statements use conSQLCE_Free.
                rdr.Close() ' Verbindung zur Datenbank schliessen
                conSQLCE.Close() ' Verbindung Datenbank wieder schliessen
            Catch ex As Exception
                ' On an unexpected error, the status and text are reset, the message is logged and
                ' the cloud connection is closed. Execution then falls through to the final reset
                ' below.
                Me.Invoke(New UiCallback(AddressOf stat), StringTable.ResolveString(-896950122))
                Me.Invoke(New UiCallback(AddressOf ausgabeaktuelledatei), StringTable.ResolveString(-896949438))
                Me.Invoke(New UiCallback(AddressOf ausgabebackuplogbox), ex.Message)
                server_cloud.Close()
            End Try

            Try
                Me.Invoke(New UiCallback(AddressOf ausgabeaktuelledatei), StringTable.ResolveString(-896949438))
                Me.Invoke(New UiCallback(AddressOf stat), StringTable.ResolveString(-896950122))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' Final teardown for a normal finish. The cloud storage is closed and the progress bar
            ' style and value are returned to idle.
            server_cloud.Close()
            Me.Invoke(New UiCallback(AddressOf ProgressBar1Style), StringTable.ResolveString(-896950122))
            Me.Invoke(New UiCallback(AddressOf ProgressBar1Value), StringTable.ResolveString(-896950122))
        Else
            ' If the pass was not allowed to start, the worker requests its own cancellation and
            ' returns. CancelAsync throws unless WorkerSupportsCancellation is enabled on
            ' _various2Worker.
            _various2Worker.CancelAsync()
            If _various2Worker.CancellationPending Then
                Exit Sub
            End If
        End If

    End Sub

End Class
