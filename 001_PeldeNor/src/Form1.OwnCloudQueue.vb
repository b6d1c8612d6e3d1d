Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Ionic.Zip
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DoWork handler that runs one WebDAV backup pass on the worker thread. It reads the option
    ''' flags, the WebDAV login and the server-backup flag from the local SQL CE database, then
    ''' opens a SharpBox WebDAV storage. It then walks the queued rows, and each row's type selects
    ''' upload, remote delete or remote rename, followed by a database update. Every UI change goes
    ''' through Invoke because this method does not run on the UI thread.
    ''' </summary>
    Private Sub RunBackupWork3(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles _ownWorker.DoWork
        System.Threading.Thread.Sleep(283)

        ' The empty Then branch is the go-ahead path: work starts only if the checkbox is ticked
        ' and the worker label shows the expected table string. Otherwise the worker cancels
        ' itself and returns before touching the database or the network.
        If _ownCheckBox.Checked = True And _ownWorkerLabel.Text = StringTable.ResolveString(-896950122) Then
        Else
            ' CancelAsync throws InvalidOperationException unless the worker has
            ' WorkerSupportsCancellation enabled. Both following lines leave the method either
            ' way.
            _ownWorker.CancelAsync()
            If _ownWorker.CancellationPending Then Exit Sub
            Exit Sub
        End If

        ' UiCallback takes one string, so every UI helper below is called with a table string or a
        ' number converted to text.
        Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896936294))

        ' Trailing separator is appended so later concatenations such as besoffen plus a subfolder
        ' string form valid paths.
        Dim besoffen As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        If Not besoffen.EndsWith(StringTable.ResolveString(-896954364)) Then
            besoffen = besoffen + StringTable.ResolveString(-896954364)
        End If

        Dim a As String

        Dim befehl As String

        Dim ebay As String = String.Empty

        Invoke(New UiCallback(AddressOf PrepareBackupView), StringTable.ResolveString(-896936294))

        Dim tanne As SqlCeConnection
        ' Three connections to the same database file. tanne keeps reader2 open for the whole
        ' queue loop, so all writes inside the loop go through delisa, and the row count goes
        ' through appzuweg.
        tanne = New SqlCeConnection(StringTable.ResolveString(-896954356) + datenbankpfad + StringTable.ResolveString(-896956456))
        Dim delisa As SqlCeConnection
        delisa = New SqlCeConnection(StringTable.ResolveString(-896954356) + datenbankpfad + StringTable.ResolveString(-896956456))
        Dim appzuweg As SqlCeConnection
        appzuweg = New SqlCeConnection(StringTable.ResolveString(-896954356) + datenbankpfad + StringTable.ResolveString(-896956456))

        besoffen = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        If Not besoffen.EndsWith(StringTable.ResolveString(-896954364)) Then
            besoffen = besoffen + StringTable.ResolveString(-896954364)
        End If

        Dim arbeitspfad As String = besoffen + StringTable.ResolveString(-896957049)

        Dim quelle2 As String = String.Empty

        Dim backupzeit As String = String.Empty

        Dim quelle As String = String.Empty

        Dim ziel As String = String.Empty

        Dim cloudziel As String = String.Empty

        Dim dauer As Long = 0

        Dim art As String = String.Empty

        Dim cust As String = String.Empty

        Dim to1 As String = String.Empty

        ' CInt throws on non-numeric text; this line is outside any Try, so such input ends the
        ' worker with the exception reported through the BackgroundWorker.
        Dim anzahl As Integer = CInt(CountTextBox.Text)

        ' Assigning Nothing to a Boolean gives False, so every flag stays off unless a non-null
        ' column sets it.
        Dim differentiell As Boolean = Nothing

        Dim backupvoll As Boolean = Nothing

        Dim inkrementell As Boolean = Nothing

        Dim verschluesseln As Boolean = Nothing

        Dim gefundenepasswoerter As String = String.Empty

        Dim passwort As String = String.Empty

        Dim benutzer As String = String.Empty

        Dim encrypt3 As Boolean = Nothing

        Dim german As String = String.Empty

        Dim end1 As String = String.Empty

        Dim geschriebene1 As String = String.Empty

        Dim quelle3 As String = String.Empty

        ' First cancellation check, before any database or network work has started.
        If _ownWorker.CancellationPending Then Thread.Sleep(1000) : Exit Sub

        Dim komprimieren As Boolean = Nothing

        Try
            tanne.Open()
            a = StringTable.ResolveString(-896955460)
            Dim command As SqlCeCommand
            command = New SqlCeCommand(a, tanne)
            command.ExecuteNonQuery()

            Dim reader1 As SqlCeDataReader
            reader1 = command.ExecuteReader()

            ' If the settings query returns several rows, the last row's values win; a DBNull
            ' column keeps the earlier value or the False default.
            While reader1.Read
                ' encrypt3 decides whether any encryption happens at all; the four mode flags
                ' below only choose which EncryptFile calls run.
                If Not IsDBNull(reader1(StringTable.ResolveString(-896928414))) Then encrypt3 = CBool(reader1(StringTable.ResolveString(-896928414)))
                If Not IsDBNull(reader1(StringTable.ResolveString(-896927987))) Then gefundenepasswoerter = CStr(reader1(StringTable.ResolveString(-896927987)))
                If Not IsDBNull(reader1(StringTable.ResolveString(-896927950))) Then differentiell = CBool(reader1(StringTable.ResolveString(-896927950)))
                If Not IsDBNull(reader1(StringTable.ResolveString(-896927964))) Then backupvoll = CBool(reader1(StringTable.ResolveString(-896927964)))
                If Not IsDBNull(reader1(StringTable.ResolveString(-896928537))) Then inkrementell = CBool(reader1(StringTable.ResolveString(-896928537)))
                If Not IsDBNull(reader1(StringTable.ResolveString(-896927954))) Then verschluesseln = CBool(reader1(StringTable.ResolveString(-896927954)))
                If Not IsDBNull(reader1(StringTable.ResolveString(-896927920))) Then komprimieren = CBool(reader1(StringTable.ResolveString(-896927920)))
            End While
            reader1.Close()

            tanne.Close()

        Catch ex As Exception
            ' On failure the flags stay False, so the pass continues with neither compression nor
            ' encryption.
            MsgBox(ex.Message)
        End Try

        Dim url As String = String.Empty

        Try

            a = StringTable.ResolveString(-896955776)
            tanne.Open()
            Dim command As SqlCeCommand
            command = New SqlCeCommand(a, tanne)
            command.ExecuteNonQuery()

            Dim reader1 As SqlCeDataReader
            reader1 = command.ExecuteReader()

            While reader1.Read
                ' Errors here are swallowed, leaving user, password and URL empty; an empty URL
                ' then makes new Uri throw inside the storage Try below, which ends the pass.
                If Not IsDBNull(reader1(StringTable.ResolveString(-896927987))) Then passwort = CStr(reader1(StringTable.ResolveString(-896927987)))
                If Not IsDBNull(reader1(StringTable.ResolveString(-896935130))) Then benutzer = CStr(reader1(StringTable.ResolveString(-896935130)))
                If Not IsDBNull(reader1(StringTable.ResolveString(-896928010))) Then url = CStr(reader1(StringTable.ResolveString(-896928010)))
            End While

            reader1.Close()
            tanne.Close()

        Catch ex As Exception
        End Try

        ' CStr(Now) uses the current culture. Colons become dots and spaces become hyphens so the
        ' result can serve as one remote folder segment.
        Dim zeit2 As String = CStr(DateAndTime.Now)
        zeit2 = zeit2.Replace(":"c, "."c)
        zeit2 = StringTable.ResolveString(-896958003) + zeit2.Replace(" "c, "-"c)

        Dim serverbackup As Boolean = Nothing

        ' This open is outside any Try, so a database failure here ends the worker with an
        ' exception.
        delisa.Open()
        a = StringTable.ResolveString(-896970407)
        Dim command2 As SqlCeCommand
        command2 = New SqlCeCommand(a, delisa)
        command2.ExecuteNonQuery()

        Dim reader9 As SqlCeDataReader
        reader9 = command2.ExecuteReader()

        While reader9.Read
            If Not IsDBNull(reader9(StringTable.ResolveString(-896925837))) Then serverbackup = CBool(reader9(StringTable.ResolveString(-896925837)))
        End While

        ' With the server-backup flag off, zeit2 is empty and uploads land in the same remote
        ' folders on every run. With it on, each run gets its own timestamped folder.
        If Not serverbackup Then zeit2 = String.Empty

        delisa.Close()

        '-------------------BEGIN CLOUD-----------------------

        Dim storage As New CloudStorage()

        Dim server As String = ""

        Dim creds = New GenericNetworkCredentials()

        server = url

        creds.UserName = benutzer
        creds.Password = passwort

        Try
            ' Uri construction and Open both sit in this Try, so a bad URL and a rejected login
            ' are handled alike: log, reset the status, and stop the pass.
            Dim config = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(server))
            storage.Open(config, creds)
        Catch ex As Exception
            Invoke(New UiCallback(AddressOf AppendLogLine), StringTable.ResolveString(-896973033))
            Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896950122))
            Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
            Invoke(New UiCallback(AddressOf SetBusyState), StringTable.ResolveString(-896950122))
            Exit Sub
        End Try

        '-------------------END CLOUD-----------------------------

        Dim z As Integer = 0
        ' max is the count returned by ExecuteScalar; it only feeds the file-count display and the
        ' progress range.
        Dim max As Integer = 0

        Try
            appzuweg.Open()
            a = StringTable.ResolveString(-896972988)
            Dim command As SqlCeCommand
            command = New SqlCeCommand(a, appzuweg)
            command.ExecuteNonQuery()
            max = CInt(command.ExecuteScalar())

            appzuweg.Close()

            Invoke(New UiCallback(AddressOf SetFileCount), max.ToString())
            ' Progress is reset before the loop; z below drives it per row.
            Invoke(New UiCallback(AddressOf SetProgressValue), StringTable.ResolveString(-896950122))

            tanne.Open()
            a = StringTable.ResolveString(-896972952)
            Dim command3 As SqlCeCommand
            command3 = New SqlCeCommand(a, tanne)

            command3.ExecuteNonQuery()

            Dim reader2 As SqlCeDataReader
            reader2 = command3.ExecuteReader()

            ' Each queue row carries dauer, quelle, ziel and art. These locals are not cleared
            ' between rows, so a DBNull column keeps the previous row's value.
            While reader2.Read

                If Not IsDBNull(reader2(StringTable.ResolveString(-896926666))) Then dauer = CLng(reader2(StringTable.ResolveString(-896926666)))
                ' quelle2 holds the raw path for display and GetLastWriteTime; quelle3 below is
                ' the variant placed into SQL text.
                If Not IsDBNull(reader2(StringTable.ResolveString(-896933047))) Then quelle = CStr(reader2(StringTable.ResolveString(-896933047))) : quelle2 = CStr(reader2(StringTable.ResolveString(-896933047)))
                If Not IsDBNull(reader2(StringTable.ResolveString(-896932993))) Then ziel = CStr(reader2(StringTable.ResolveString(-896932993)))
                If Not IsDBNull(reader2(StringTable.ResolveString(-896933011))) Then art = CStr(reader2(StringTable.ResolveString(-896933011)))

                If Not quelle2 = String.Empty Then

                    Invoke(New UiCallback(AddressOf ShowCurrentFile), quelle2)
                    Invoke(New UiCallback(AddressOf SetBusyState), StringTable.ResolveString(-896936294))

                End If

                quelle3 = quelle2

                ' quelle3 replaces one table substring before quelle2 is concatenated into the SQL
                ' commands at the update steps; quelle2 itself stays unchanged for file-system
                ' calls.
                If quelle2.Contains(StringTable.ResolveString(-896958521)) Then

                    quelle3 = quelle2.Replace(StringTable.ResolveString(-896958521), StringTable.ResolveString(-896958513))

                End If

                ' Mid-loop cancellation closes the open reader and connection, deletes the last
                ' encrypted temp file when encryption is on, and resets the status. The storage
                ' session is left as it is.
                If _ownWorker.CancellationPending Then
                    System.Threading.Thread.Sleep(1000)
                    reader2.Close()
                    tanne.Close()

                    If encrypt3 = True Then

                        Try
                            System.IO.File.Delete(end1)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                    End If

                    Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896950122))

                    Exit Sub
                End If

                Application.DoEvents()

                Try
                    ' Progress shows z before the increment, so the first row reports 0 and the
                    ' last reports max minus one.
                    Invoke(New UiCallback(AddressOf SetProgressValue), z.ToString())
                Catch ex As Exception

                End Try

                z += 1

                ebay = quelle

                ' Two type strings select the upload branch; the other branches below test
                ' different type strings, so one row runs at most one of the three.
                If art = StringTable.ResolveString(-896958474) Or art = StringTable.ResolveString(-896958472) Then

                    german = quelle

                    ' end1 is the temp output under one subfolder and geschriebene1 the temp copy
                    ' under another; both reuse the source file name. For example, a source named
                    ' a.txt yields besoffen plus subfolder plus a.txt in each.
                    end1 = besoffen + StringTable.ResolveString(-896971067) + System.IO.Path.GetFileName(german)
                    geschriebene1 = besoffen + StringTable.ResolveString(-896971017) + System.IO.Path.GetFileName(german)

                    If Not System.IO.Directory.Exists(besoffen + StringTable.ResolveString(-896971067)) Then
                        System.IO.Directory.CreateDirectory(besoffen + StringTable.ResolveString(-896971067))
                    End If

                    If Not System.IO.Directory.Exists(besoffen + StringTable.ResolveString(-896971017)) Then
                        System.IO.Directory.CreateDirectory(besoffen + StringTable.ResolveString(-896971017))
                    End If

                    ' A readable source is processed in place. Otherwise the file is handed to
                    ' another party through files in CommonApplicationData and processed from the
                    ' copy at geschriebene1.
                    If PathAccessible(german) Then

                        If komprimieren = True Then

                            ' DotNetZip writes the archive to end1 plus a suffix. german is then
                            ' pointed at the archive so encryption or upload works on the zip, and
                            ' end1 gets a second suffix for the final output.
                            Using zip As ZipFile = New ZipFile()
                                zip.AddFile(german)
                                zip.Save(end1 + StringTable.ResolveString(-896958133))
                            End Using

                            german = end1 + StringTable.ResolveString(-896958133)
                            end1 = end1 + StringTable.ResolveString(-896957476)

                        End If

                        Application.DoEvents()

                        If encrypt3 = True Then

                            Dim c As FileEncryptor = New FileEncryptor
                            ' Each enabled mode calls EncryptFile with the same output path and a
                            ' 4096 buffer, so if several flags are set the later calls run over
                            ' the same end1.
                            If differentiell = True Then c.EncryptFile(german, end1, gefundenepasswoerter, FileEncryptor.EncryptionMode.Differential, 4096)
                            If backupvoll = True Then c.EncryptFile(german, end1, gefundenepasswoerter, FileEncryptor.EncryptionMode.Full, 4096)
                            If inkrementell = True Then c.EncryptFile(german, end1, gefundenepasswoerter, FileEncryptor.EncryptionMode.Inkrementell, 4096)
                            If verschluesseln = True Then c.EncryptFile(german, end1, gefundenepasswoerter, FileEncryptor.EncryptionMode.Verschluessel, 4096)

                            Application.DoEvents()

                        Else
                            ' Without encryption, a compressed archive is renamed instead. The
                            ' upload below runs only if end1 exists, so the name after this rename
                            ' decides whether anything is uploaded.
                            If komprimieren = True Then
                                Try
                                    Rename(german, german + StringTable.ResolveString(-896958083))
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            Else
                                ' Plain copy mode: end1 points at the original source, which is
                                ' why the cleanup at the end of the loop deletes end1 only when
                                ' encryption or compression is on.
                                end1 = german
                            End If
                        End If
                    Else
                        ' ReadCounter is polled every 2709 ms after an initial 7827 ms wait while
                        ' it returns 1, and the wait is logged against the server URL. Nothing
                        ' here limits how long this can block.
                        If ReadCounter() = 1 Then
                            Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896969898))
                            Thread.Sleep(7827)
                            While ReadCounter() = 1
                                Thread.Sleep(2709)
                            End While
                        End If

                        ' LogToDatabase is called with one table string before the handoff and
                        ' another after it, and the label is blue in between, so both mark the
                        ' span of the external copy.
                        LogToDatabase(StringTable.ResolveString(-896936294))

                        Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Drawing.Color.Blue))

                        ' The handoff runs only if File.Exists sees the source. Otherwise
                        ' geschriebene1 is not produced, and the later steps work on whatever is
                        ' at that path.
                        If File.Exists(german) Then

                            Dim pfadpfadpfad As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

                            If Not pfadpfadpfad.EndsWith(StringTable.ResolveString(-896954364)) Then
                                pfadpfadpfad = pfadpfadpfad + StringTable.ResolveString(-896954364)
                            End If

                            Dim iniDatei As String = pfadpfadpfad + StringTable.ResolveString(-896971207)
                            Dim datSwriter As System.IO.StreamWriter
                            datSwriter = New System.IO.StreamWriter(iniDatei, False)
                            ' The request file is overwritten, not appended, with two lines:
                            ' source path, then target path.
                            datSwriter.WriteLine(german)
                            datSwriter.WriteLine(geschriebene1)
                            datSwriter.Close()

                            iniDatei = pfadpfadpfad + StringTable.ResolveString(-896971224)

                            Dim errrorchk As String = String.Empty

                            Try
                                ' Polls the status file once per second until its first field,
                                ' split on a table separator, equals the expected table string. A
                                ' missing or locked file throws, which ends the loop through the
                                ' message box without waiting further.
                                While Not errrorchk = StringTable.ResolveString(-896957660)

                                    Dim reader As IO.StreamReader = New IO.StreamReader(iniDatei)
                                    Dim text As String = reader.ReadToEnd()
                                    Dim settings() As String = Split(text, StringTable.ResolveString(-896954200))

                                    errrorchk = settings(0)

                                    reader.Close()

                                    Application.DoEvents()
                                    System.Threading.Thread.Sleep(1000)
                                End While
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try

                            Application.DoEvents()

                            ' Writes a different table string back into the status file, so the
                            ' next handoff has to wait for a fresh reply.
                            datSwriter = New System.IO.StreamWriter(iniDatei, False)
                            datSwriter.WriteLine(StringTable.ResolveString(-896957649))
                            datSwriter.Close()
                        End If

                        Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Drawing.Color.Black))


                        LogToDatabase(StringTable.ResolveString(-896950122))

                        Application.DoEvents()

                        If komprimieren = True Then
                            Using zip As ZipFile = New ZipFile()
                                ' The archive entry is named after the full source path rather
                                ' than the temp copy name. The unpacked copy is then deleted, and
                                ' both paths get the archive suffix.
                                zip.AddFile(geschriebene1).FileName = quelle
                                zip.Save(geschriebene1 + StringTable.ResolveString(-896957476))
                            End Using

                            Try
                                System.IO.File.Delete(geschriebene1)
                            Catch ex As Exception
                            End Try

                            end1 = end1 + StringTable.ResolveString(-896957476)
                            geschriebene1 = geschriebene1 + StringTable.ResolveString(-896957476)

                            Application.DoEvents()
                        End If

                        If encrypt3 = True Then

                            ' Same encryption sequence as the direct branch, but the input is the
                            ' copy at geschriebene1 and the output is end1.
                            Dim c As FileEncryptor = New FileEncryptor
                            If differentiell = True Then c.EncryptFile(geschriebene1, end1, gefundenepasswoerter, FileEncryptor.EncryptionMode.Differential, 4096)
                            If backupvoll = True Then c.EncryptFile(geschriebene1, end1, gefundenepasswoerter, FileEncryptor.EncryptionMode.Full, 4096)
                            If inkrementell = True Then c.EncryptFile(geschriebene1, end1, gefundenepasswoerter, FileEncryptor.EncryptionMode.Inkrementell, 4096)
                            If verschluesseln = True Then c.EncryptFile(geschriebene1, end1, gefundenepasswoerter, FileEncryptor.EncryptionMode.Verschluessel, 4096)

                            Application.DoEvents()

                        Else
                            ' Without encryption the upload source is the copy, possibly already
                            ' zipped.
                            end1 = geschriebene1
                        End If

                    End If

                    Try

                        ' Drops the first three characters, such as a drive root, and turns
                        ' backslashes into slashes. For example, C:\Data\a.txt becomes Data/a.txt.
                        cust = quelle.Remove(0, 3)

                        cust = cust.Replace("\"c, "/"c)

                        ' cloudziel is initialised empty and never reassigned in this method, so
                        ' the display shows cust alone.
                        Invoke(New UiCallback(AddressOf ShowCurrentFile), cloudziel + cust)

                        Try
                            Application.DoEvents()
                            If My.Computer.FileSystem.FileExists(end1) Then

                                Try
                                    ' Keeps the part of quelle before the last separator, converts
                                    ' it to slashes and drops two leading characters. A directory
                                    ' part C:\Data becomes /Data.
                                    Dim dirname As String = quelle.Remove(quelle.LastIndexOf(StringTable.ResolveString(-896954364)))
                                    dirname = dirname.Replace("\"c, "/"c)
                                    dirname = dirname.Remove(0, 2)

                                    ' The remote folder is a fixed prefix, then the optional
                                    ' timestamp, then the source directory. CreateFolder runs
                                    ' before UploadFile so the target folder exists.
                                    storage.CreateFolder(StringTable.ResolveString(-896964746) + zeit2 + dirname)
                                    storage.UploadFile(end1, StringTable.ResolveString(-896964746) + zeit2 + dirname)

                                    Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896970619) + ebay)

                                Catch ex As Exception
                                    ' An upload failure ends the whole pass, skipping the
                                    ' remaining rows, after deleting the encrypted temp output.
                                    Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896973647))
                                    If encrypt3 = True Then
                                        Try
                                            System.IO.File.Delete(end1)
                                        Catch ex1 As Exception

                                        End Try
                                    End If
                                    Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896950122))
                                    Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
                                    Exit Sub
                                End Try

                            End If

                            ' A queued directory gets only a remote folder built from a different
                            ' prefix; its contents are expected as separate rows.
                            If My.Computer.FileSystem.DirectoryExists(quelle) Then
                                Try
                                    cust = cust.Replace("\"c, "/"c)
                                    storage.CreateFolder(StringTable.ResolveString(-896958003) + zeit2 + cust)
                                Catch ex As Exception
                                    Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896972643))
                                End Try

                            End If

                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896973801) + ex.Message)

                        End Try

                        Application.DoEvents()

                        Try

                            delisa.Open()

                            ' The first update uses the SQL-ready path quelle3. The second also
                            ' stores the source's last-write time as a current-culture string.
                            befehl = StringTable.ResolveString(-896973763) + quelle3 + StringTable.ResolveString(-896959489)

                            Dim command10 As SqlCeCommand
                            command10 = New SqlCeCommand(befehl, delisa)
                            command10.ExecuteNonQuery()

                            Dim geschwaenzt As String

                            Try
                                geschwaenzt = StringTable.ResolveString(-896959335) + quelle3 + StringTable.ResolveString(-896959276) + CStr(System.IO.File.GetLastWriteTime(quelle2)) + StringTable.ResolveString(-896959271)

                                command10 = New SqlCeCommand(geschwaenzt, delisa)
                                command10.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try

                            ' A failure of the timestamp update is swallowed, so the first update
                            ' can succeed while the stored time stays stale.
                            delisa.Close()

                        Catch ex As Exception

                            delisa.Close()
                            Invoke(New UiCallback(AddressOf AppendLogLine), StringTable.ResolveString(-896961110) + ex.Message)
                        End Try


                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf AppendLogLine), StringTable.ResolveString(-896958474) + ex.Message)
                    End Try
                End If

                ' Remote delete branch: the target path is built from the prefix, the empty
                ' cloudziel and the source path without its root, then converted to slashes.
                If art = StringTable.ResolveString(-896959240) Then
                    Try
                        cust = quelle.Remove(0, 3)
                        Invoke(New UiCallback(AddressOf ShowCurrentFile), cloudziel + cust)

                        Dim ziel3 As String = StringTable.ResolveString(-896958003) + cloudziel + cust

                        ziel3 = ziel3.Replace("\"c, "/"c)

                        Application.DoEvents()
                        Try
                            storage.DeleteFileSystemEntry(StringTable.ResolveString(-896964746) + ziel3)

                            Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896972392) + ziel3 + StringTable.ResolveString(-896961073))

                        Catch ex As Exception

                            ' Delete errors are logged only when the server-backup flag is off.
                            If Not serverbackup = True Then Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896972413) + ex.Message)

                        End Try
                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896972371) + ex.Message)

                    End Try


                    Try

                        delisa.Open()

                        Dim command5 As SqlCeCommand

                        ' After a remote delete, this database command runs for the same path
                        ' whether or not the remote call succeeded.
                        befehl = StringTable.ResolveString(-896973749) + quelle3 + StringTable.ResolveString(-896959052)

                        command5 = New SqlCeCommand(befehl, delisa)
                        command5.ExecuteNonQuery()
                        delisa.Close()

                    Catch ex As Exception

                        Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896972543) + ex.Message)
                    End Try

                End If

                If art = StringTable.ResolveString(-896959013) Then

                    Try
                        ' Rename branch: to1 is the old path from ziel without its root, and cust
                        ' is just the new file name taken after the last separator of quelle.
                        to1 = ziel.Remove(0, 3)

                        cust = quelle.Remove(0, 3)
                        cust = cust.Remove(0, cust.LastIndexOf(StringTable.ResolveString(-896954364)) + 1)

                        Dim ziel4 As String = StringTable.ResolveString(-896958003) + cloudziel + to1

                        ziel4 = ziel4.Replace("\"c, "/"c)

                        Invoke(New UiCallback(AddressOf ShowCurrentFile), cloudziel + to1)
                        Application.DoEvents()

                        ' The FileExists test is on a local path; both branches issue the same
                        ' rename and differ only in the logged error text.
                        If My.Computer.FileSystem.FileExists(cloudziel + to1) Then

                            Try
                                storage.RenameFileSystemEntry(StringTable.ResolveString(-896964746) + ziel4, cust)
                                Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896972493) + cust)

                            Catch ex As Exception

                                If Not serverbackup = True Then Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896972459) + ex.Message)

                            End Try

                        Else

                            Try
                                storage.RenameFileSystemEntry(StringTable.ResolveString(-896964746) + ziel4, cust)
                                Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896972493) + cust)
                            Catch ex As Exception

                                If Not serverbackup = True Then Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896972418) + ex.Message)
                            End Try

                        End If

                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf AppendLogLine), url + StringTable.ResolveString(-896973175) + ex.Message)
                    End Try

                    Try

                        Application.DoEvents()
                        Try
                            delisa.Open()

                            Dim command11 As SqlCeCommand

                            ' The command text is completed with dauer, the row's numeric column;
                            ' it runs after the rename regardless of whether the rename succeeded.
                            befehl = StringTable.ResolveString(-896973434) + CStr(dauer) + String.Empty

                            command11 = New SqlCeCommand(befehl, delisa)
                            command11.ExecuteNonQuery()

                            delisa.Close()
                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AppendLogLine), ex.Message)

                        End Try


                    Catch ex As Exception

                        Invoke(New UiCallback(AddressOf AppendLogLine), StringTable.ResolveString(-896959812) + ex.Message)
                    End Try

                End If

                ' A stop request shown in StopStateLabel is checked after every row. It runs one
                ' database command, calls StopScheduledBackup and leaves without closing reader2
                ' or the storage.
                If StopStateLabel.Text = StringTable.ResolveString(-896936294) Then

                    Try

                        delisa.Open()

                        Dim command12 As SqlCeCommand

                        befehl = StringTable.ResolveString(-896955608)

                        command12 = New SqlCeCommand(befehl, delisa)
                        command12.ExecuteNonQuery()

                        delisa.Close()

                    Catch ex As Exception

                        Invoke(New UiCallback(AddressOf AppendLogLine), ex.Message)
                    End Try

                    Invoke(New UiCallback(AddressOf StopScheduledBackup), StringTable.ResolveString(-896950122))

                    Exit Sub
                End If

                ' Second cancellation check, after the row's work. It resets all three status
                ' displays, unlike the check at the top of the loop.
                If _ownWorker.CancellationPending Then
                    System.Threading.Thread.Sleep(1000)
                    reader2.Close()
                    tanne.Close()

                    If encrypt3 = True Then
                        Try
                            System.IO.File.Delete(end1)
                        Catch ex As Exception
                        End Try
                    End If

                    Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896950122))
                    Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
                    Invoke(New UiCallback(AddressOf SetBusyState), StringTable.ResolveString(-896950122))

                    Exit Sub
                End If

                ' Per-row cleanup. end1 is deleted only under encryption or compression because in
                ' plain mode it is the original source file. geschriebene1 is deleted
                ' unconditionally because it is always the temp copy path; File.Delete does not
                ' throw for a missing file.
                If encrypt3 = True Then
                    Try
                        System.IO.File.Delete(end1)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    System.IO.File.Delete(geschriebene1)
                Catch ex As Exception
                End Try
                If komprimieren = True Then
                    Try
                        System.IO.File.Delete(end1)
                    Catch ex As Exception
                    End Try
                End If

            End While

            reader2.Close()
            tanne.Close()


        Catch ex As Exception
            Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896950122))
            Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
            Invoke(New UiCallback(AddressOf AppendLogLine), ex.Message)
            storage.Close()
        End Try

        Try
            Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
            Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896950122))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Normal completion resets the busy state and progress through the same table string used
        ' for the idle status.
        storage.Close()
        Invoke(New UiCallback(AddressOf SetBusyState), StringTable.ResolveString(-896950122))
        Invoke(New UiCallback(AddressOf SetProgressValue), StringTable.ResolveString(-896950122))

    End Sub


End Class
