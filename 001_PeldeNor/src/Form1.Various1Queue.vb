Imports System.IO
Imports System.Data.SqlServerCe
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DoWork handler of _various1Worker, so it runs on a worker thread and routes every UI update
    ''' through Invoke. It reads versioning and online-backup settings from the SQL CE database,
    ''' opens a WebDav storage through SharpBox, and walks a queue query row by row. Depending on
    ''' each row's status value it uploads a staged copy of a file, deletes a remote entry, or
    ''' renames one. After each action it writes back to the database on a second connection.
    ''' </summary>
    Private Sub RunBackup20(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _various1Worker.DoWork
        'Schedule prüfen

        System.Threading.Thread.Sleep(145)

        ' The run continues only when the checkbox is ticked and the worker label holds the
        ' expected resolved text. CancelAsync merely sets CancellationPending, so the Exit Sub is
        ' what actually stops this pass.
        If Not (_various1CheckBox.Checked = True And _various1WorkerLabel.Text = StringTable.ResolveString(-896950122)) Then
            _various1Worker.CancelAsync()
            Exit Sub
        End If

        ' Invoke blocks until the UI thread has run the callback, so status text is shown before
        ' any database work starts.
        Invoke(New UiCallback(AddressOf SetScheduleStatus), StringTable.ResolveString(-896936294))

        Dim rootfolderName As String
        ' Base folder is the directory of the running assembly. The resolved suffix is appended
        ' when missing so later code can concatenate subfolder names directly onto it.
        rootfolderName = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If Not rootfolderName.EndsWith(StringTable.ResolveString(-896954364)) Then
            rootfolderName += StringTable.ResolveString(-896954364)
        End If
        Dim hochgeladenName As String = String.Empty
        Invoke(New UiCallback(AddressOf ShowBusyState), StringTable.ResolveString(-896936294))

        ' Three connections to the same database file. verbinden serves the settings reads and
        ' then holds the long-lived queue reader. abfragen is opened and closed per update while
        ' that reader is still open. abfragen2 serves only the row count.
        Dim verbinden As SqlCeConnection = New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))
        Dim abfragen As SqlCeConnection = New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))
        Dim abfragen2 As SqlCeConnection = New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))

        rootfolderName = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If Not rootfolderName.EndsWith(StringTable.ResolveString(-896954364)) Then
            rootfolderName += StringTable.ResolveString(-896954364)
        End If
        Dim EigenesDokumente As String = rootfolderName & StringTable.ResolveString(-896957049)

        Dim absenderDatenbank As String = String.Empty
        Dim Liste10 As String = String.Empty
        Dim absender As String = String.Empty
        Dim vonabsender As String = String.Empty
        Dim onlinebackupZielfestplatte As String = String.Empty
        Dim groesse As Long = 0
        Dim status As String = String.Empty
        Dim destination As String = String.Empty
        Dim zielpfadD As String = String.Empty
        ' With implicit conversion, the combo box text is converted to Integer here, outside any
        ' Try. Non-numeric text throws InvalidCastException out of the handler before any work is
        ' done.
        Dim suchfinished As Integer = ComboBox6.Text
        ' These flags and strings keep their defaults when the settings queries return no row or a
        ' DBNull column.
        Dim versionierenGZIP As Boolean = False
        Dim versionierenDeflate As Boolean = False
        Dim versionierenBZIP2 As Boolean = False
        Dim versionierenSSL As Boolean = False
        Dim versionstring As String = String.Empty
        Dim onlinebackupPasswort As String = String.Empty
        Dim onlinebackupLogin As String = String.Empty
        Dim versionieren As Boolean = False
        Dim Originalordner As String = String.Empty
        Dim NeueName As String = String.Empty
        Dim versionierendateitemp As String = String.Empty
        Dim zuitemsub As String = String.Empty
        ' First cancellation check, made before any connection is opened, so nothing needs closing
        ' on this exit.
        If _various1Worker.CancellationPending = True Then

            System.Threading.Thread.Sleep(1000)
            Exit Sub
        End If

        Dim versionierenzip As Boolean = False
        Dim abfrage As String
        Dim Command As SqlCeCommand
        Dim reader As SqlCeDataReader
        Dim aktualisieren As String
        Dim lesen As SqlCeCommand

        ' First settings read: the versioning switch, the string passed to every EncryptFile call,
        ' and the per-mode flags. If several rows come back, the last row's non-null values win.
        ' On failure the reader is closed only if it was ever assigned, and the run carries on
        ' with defaults.
        Try
            verbinden.Open()
            abfrage = StringTable.ResolveString(-896955460)

            Command = New SqlCeCommand(abfrage, verbinden)
            Command.ExecuteNonQuery()
            reader = Command.ExecuteReader()

            While reader.Read
                If IsDBNull(reader.Item(StringTable.ResolveString(-896928502))) = False Then
                    versionieren = reader.Item(StringTable.ResolveString(-896928502))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896927987))) = False Then
                    versionstring = reader.Item(StringTable.ResolveString(-896927987))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896927950))) = False Then
                    versionierenGZIP = reader.Item(StringTable.ResolveString(-896927950))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896927964))) = False Then
                    versionierenDeflate = reader.Item(StringTable.ResolveString(-896927964))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896928537))) = False Then
                    versionierenBZIP2 = reader.Item(StringTable.ResolveString(-896928537))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896927954))) = False Then
                    versionierenSSL = reader.Item(StringTable.ResolveString(-896927954))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896927920))) = False Then
                    versionierenzip = reader.Item(StringTable.ResolveString(-896927920))
                End If
            End While

            reader.Close()
            verbinden.Close()
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            verbinden.Close()
            MsgBox(ex.Message)
        End Try

        Dim onlinebackupAnbieter As String = String.Empty
        ' Credentials and provider name. Failures are swallowed, leaving empty strings that
        ' surface later when the cloud storage is opened.
        Try
            abfrage = StringTable.ResolveString(-896955225)
            verbinden.Open()

            Command = New SqlCeCommand(abfrage, verbinden)
            Command.ExecuteNonQuery()
            reader = Command.ExecuteReader()

            While reader.Read
                If IsDBNull(reader.Item(StringTable.ResolveString(-896927987))) = False Then
                    onlinebackupPasswort = reader.Item(StringTable.ResolveString(-896927987))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896935130))) = False Then
                    onlinebackupLogin = reader.Item(StringTable.ResolveString(-896935130))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896928010))) = False Then
                    onlinebackupAnbieter = reader.Item(StringTable.ResolveString(-896928010))
                End If
            End While

            reader.Close()
            verbinden.Close()
        Catch ex As Exception
        End Try

        Dim onlinebackupAdresse As String = String.Empty
        Try
            ' Single quotes in the provider name are doubled to keep the SQL literal intact; O'Net
            ' becomes O''Net. If no row matches, the address stays empty, and new Uri("") below
            ' throws UriFormatException. That exception is caught there and ends the run.
            abfrage = StringTable.ResolveString(-896970125) & onlinebackupAnbieter.Replace("'", "''") & StringTable.ResolveString(-896956961)
            verbinden.Open()

            Command = New SqlCeCommand(abfrage, verbinden)
            Command.ExecuteNonQuery()
            reader = Command.ExecuteReader()

            While reader.Read
                If IsDBNull(reader.Item(StringTable.ResolveString(-896928024))) = False Then
                    onlinebackupAdresse = reader.Item(StringTable.ResolveString(-896928024))
                End If
            End While

            reader.Close()
            verbinden.Close()
        Catch ex As Exception
        End Try

        ' Now() is converted to text in the current culture. Colons become dots and spaces become
        ' hyphens so the value can serve as a remote folder name: a time part 12:30:05 turns into
        ' 12.30.05. The result is then prefixed.
        Dim jetztzeit As String = Now()
        jetztzeit = jetztzeit.Replace(":", ".")
        jetztzeit = StringTable.ResolveString(-896958003) & jetztzeit.Replace(" ", "-")
        Dim datumsordner As Boolean = False

        ' Not wrapped in Try, so a failure opening abfragen or reading this flag escapes the
        ' handler.
        abfragen.Open()
        abfrage = StringTable.ResolveString(-896969855)
        Command = New SqlCeCommand(abfrage, abfragen)
        Command.ExecuteNonQuery()
        reader = Command.ExecuteReader()
        While reader.Read
            If IsDBNull(reader.Item(StringTable.ResolveString(-896925837))) = False Then
                datumsordner = reader.Item(StringTable.ResolveString(-896925837))
            End If
        End While
        ' With date folders switched off, jetztzeit is emptied so remote paths carry no timestamp
        ' segment.
        If datumsordner = False Then
            jetztzeit = String.Empty
        End If
        abfragen.Close()

        '-----------------------------------Online Backup--------------------------------------------------------
        Dim SharpBoxloop As New CloudStorage
        Dim onlinebackupUrl As String = onlinebackupAdresse
        Dim zugangsdaten As New GenericNetworkCredentials
        zugangsdaten.UserName = onlinebackupLogin
        zugangsdaten.Password = onlinebackupPasswort
        Try
            ' The storage is opened before the queue is read. If the address or credentials fail,
            ' the UI is reset and the method returns without touching any row, while all database
            ' connections are already closed.
            Dim konfiguration As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(onlinebackupUrl))
            SharpBoxloop.Open(konfiguration, zugangsdaten)
        Catch ex As Exception
            Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896969787))
            Invoke(New UiCallback(AddressOf SetScheduleStatus), StringTable.ResolveString(-896950122))
            Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
            Invoke(New UiCallback(AddressOf ToggleProgressDisplay), StringTable.ResolveString(-896950122))
            Exit Sub
        End Try

        ' bearbeitet counts rows started, and gesamt is the total from the count query.
        ' ExecuteScalar's Object result is converted to Integer.
        Dim bearbeitet As Integer = 0
        Dim gesamt As Integer = 0
        Try
            abfragen2.Open()
            Dim zählabfrage As String = StringTable.ResolveString(-896972009)
            Dim zählen As SqlCeCommand = New SqlCeCommand(zählabfrage, abfragen2)
            zählen.ExecuteNonQuery()
            gesamt = zählen.ExecuteScalar()
            abfragen2.Close()
            Invoke(New UiCallback(AddressOf ShowTotalCount), gesamt.ToString())
            Invoke(New UiCallback(AddressOf ShowProcessedCount), StringTable.ResolveString(-896950122))

            verbinden.Open()
            ' The reader on verbinden stays open for the whole loop. That is why every per-row
            ' update below goes through abfragen instead.
            abfrage = StringTable.ResolveString(-896971999)
            Command = New SqlCeCommand(abfrage, verbinden)
            Command.ExecuteNonQuery()
            reader = Command.ExecuteReader()

            While reader.Read

                ' These variables live outside the loop, so a DBNull column keeps the value from
                ' the previous row rather than resetting to empty.
                If IsDBNull(reader.Item(StringTable.ResolveString(-896926666))) = False Then
                    groesse = reader.Item(StringTable.ResolveString(-896926666))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896933047))) = False Then
                    absender = reader.Item(StringTable.ResolveString(-896933047))
                    absenderDatenbank = reader.Item(StringTable.ResolveString(-896933047))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896932993))) = False Then
                    vonabsender = reader.Item(StringTable.ResolveString(-896932993))
                End If
                If IsDBNull(reader.Item(StringTable.ResolveString(-896933011))) = False Then
                    status = reader.Item(StringTable.ResolveString(-896933011))
                End If

                If absenderDatenbank <> String.Empty Then
                    Invoke(New UiCallback(AddressOf ShowCurrentFile), absenderDatenbank)
                    Invoke(New UiCallback(AddressOf ToggleProgressDisplay), StringTable.ResolveString(-896936294))
                End If
                ' zuitemsub is the path with one resolved substring replaced. It is the form
                ' spliced into the later update statements, while absenderDatenbank is used for
                ' the quote-escaped update and for file timestamps.
                zuitemsub = absenderDatenbank
                If absenderDatenbank.Contains(StringTable.ResolveString(-896958521)) Then
                    zuitemsub = absenderDatenbank.Replace(StringTable.ResolveString(-896958521), StringTable.ResolveString(-896958513))
                End If

                ' Cancellation inside the loop. The reader and connection are closed, the staged
                ' file is removed when versioning produced one, and the schedule label is reset
                ' before leaving.
                If _various1Worker.CancellationPending = True Then

                    System.Threading.Thread.Sleep(1000)
                    reader.Close()
                    verbinden.Close()
                    If versionieren = True Then
                        Try
                            System.IO.File.Delete(NeueName)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                    Invoke(New UiCallback(AddressOf SetScheduleStatus), StringTable.ResolveString(-896950122))
                    Exit Sub
                End If
                Application.DoEvents()
                Try
                    ' The count is shown before it is incremented, so the first row displays 0.
                    ' With gesamt = 5, the last row displays 4, and the final reset at the end
                    ' clears it.
                    Invoke(New UiCallback(AddressOf ShowProcessedCount), bearbeitet.ToString())
                Catch ex As Exception
                End Try
                bearbeitet += 1
                hochgeladenName = absender

                ' Upload branch, taken for either of two status values.
                If status = StringTable.ResolveString(-896958474) Or status = StringTable.ResolveString(-896958472) Then

                    Originalordner = absender
                    ' Both staging paths keep only the file name. Two queued files with the same
                    ' name in different folders map to the same staging paths; this works only
                    ' because each row cleans them up before the next row.
                    NeueName = rootfolderName & StringTable.ResolveString(-896969979) & System.IO.Path.GetFileName(Originalordner)
                    versionierendateitemp = rootfolderName & StringTable.ResolveString(-896969923) & System.IO.Path.GetFileName(Originalordner)

                    If Not System.IO.Directory.Exists(rootfolderName & StringTable.ResolveString(-896969979)) Then
                        System.IO.Directory.CreateDirectory(rootfolderName & StringTable.ResolveString(-896969979))
                    End If
                    If Not System.IO.Directory.Exists(rootfolderName & StringTable.ResolveString(-896969923)) Then
                        System.IO.Directory.CreateDirectory(rootfolderName & StringTable.ResolveString(-896969923))
                    End If

                    ' When the source is reachable, it is staged locally here. Otherwise the else
                    ' branch waits on ReadCounter and a file-based exchange in
                    ' CommonApplicationData.
                    If PathAccessible(Originalordner) = True Then
                        If versionierenzip = True Then 'Zippen
                            ' Zipping first: the zip is saved next to NeueName with a suffix.
                            ' Originalordner is then pointed at the zip so encryption reads the
                            ' archive, and NeueName gets a further suffix for the encrypted
                            ' output.
                            Using datei As New Ionic.Zip.ZipFile
                                datei.AddFile(Originalordner)
                                datei.Save(NeueName & StringTable.ResolveString(-896958133))
                            End Using
                            Originalordner = NeueName & StringTable.ResolveString(-896958133)
                            NeueName += StringTable.ResolveString(-896957476)
                        End If
                        Application.DoEvents()
                        ' Every enabled mode makes its own EncryptFile call with the same input,
                        ' output, string and 4096 buffer size, so the flags are not mutually
                        ' exclusive in this code.
                        If versionieren = True Then
                            Dim verschlüsseln As New FileEncryptor
                            If versionierenGZIP = True Then 'GZIP
                                verschlüsseln.EncryptFile(Originalordner, NeueName, versionstring, FileEncryptor.EncryptionMode.Gzip, 4096)
                            End If
                            If versionierenDeflate = True Then 'Deflate
                                verschlüsseln.EncryptFile(Originalordner, NeueName, versionstring, FileEncryptor.EncryptionMode.Deflate, 4096)
                            End If
                            If versionierenBZIP2 = True Then 'BZIP2
                                verschlüsseln.EncryptFile(Originalordner, NeueName, versionstring, FileEncryptor.EncryptionMode.BZip2, 4096)
                            End If
                            If versionierenSSL = True Then 'SSL
                                verschlüsseln.EncryptFile(Originalordner, NeueName, versionstring, FileEncryptor.EncryptionMode.SSL, 4096)
                            End If
                            Application.DoEvents()
                        Else
                            ' Without versioning, a zipped source is renamed with an added suffix
                            ' instead of being encrypted.
                            If versionierenzip = True Then
                                Try
                                    Rename(Originalordner, Originalordner & StringTable.ResolveString(-896958083))
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            Else
                                ' With neither versioning nor zip, NeueName is the user's original
                                ' file itself, so the upload reads it in place. The flag-guarded
                                ' deletes at the end of the row exist so this file is not removed.
                                NeueName = Originalordner
                            End If
                        End If
                    Else
                        ' When ReadCounter reports 1, the status is shown, the thread pauses, and
                        ' then it polls every 2709 ms. There is no timeout, so the worker stays
                        ' here until the value changes.
                        If ReadCounter() = 1 Then
                            Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896969898))
                            System.Threading.Thread.Sleep(7827) 'Pause bei Laufwerknichtvorhanden

                            While ReadCounter() = 1 'nicht verfügbar
                                System.Threading.Thread.Sleep(2709)
                            End While
                        End If

                        ' The log entry and the blue label colour bracket the handoff below; black
                        ' and the second log entry mark its end.
                        LogToDatabase(StringTable.ResolveString(-896936294))
                        Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Color.Blue))

                        ' Handoff through two files under CommonApplicationData. The first
                        ' receives the source path and the temp target path on two lines.
                        If System.IO.File.Exists(Originalordner) = True Then
                            Dim rootfolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                            If Not rootfolder.EndsWith(StringTable.ResolveString(-896954364)) Then
                                rootfolder += StringTable.ResolveString(-896954364)
                            End If

                            Dim iniFILE As String = rootfolder & StringTable.ResolveString(-896969857)
                            Dim sw As StreamWriter
                            sw = New StreamWriter(iniFILE, False)
                            sw.WriteLine(Originalordner)
                            sw.WriteLine(versionierendateitemp)
                            sw.Close()

                            iniFILE = rootfolder & StringTable.ResolveString(-896969879)
                            Dim empfänger As String = String.Empty

                            Try
                                ' Polls the second file once per second until its first field,
                                ' split on the resolved separator, equals the expected value. A
                                ' missing or locked file is swallowed and simply retried, and
                                ' there is no timeout.
                                Do Until empfänger = StringTable.ResolveString(-896957660)
                                    Dim sr3 As StreamReader
                                    Try
                                        sr3 = New StreamReader(iniFILE)
                                        Dim text1_3 As String = sr3.ReadToEnd()
                                        Dim oo3 As String() = Split(text1_3, StringTable.ResolveString(-896954200))
                                        empfänger = oo3(0)
                                        sr3.Close()
                                    Catch
                                    End Try
                                    Application.DoEvents()
                                    System.Threading.Thread.Sleep(1000)
                                Loop
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                            Application.DoEvents()

                            ' The answer file is overwritten with a fixed value so the next
                            ' handoff starts from a known state.
                            sw = New StreamWriter(iniFILE, False)
                            sw.WriteLine(StringTable.ResolveString(-896957649))
                            sw.Close()
                        End If

                        Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Color.Black))
                        LogToDatabase(StringTable.ResolveString(-896950122))
                        Application.DoEvents()

                        ' Zips the returned temp file with the entry named after the full source
                        ' path, then deletes the unzipped temp. The suffix is added to both names
                        ' so encryption and cleanup refer to the zip.
                        If versionierenzip = True Then
                            Using datei2 As New Ionic.Zip.ZipFile
                                datei2.AddFile(versionierendateitemp).FileName = absender
                                datei2.Save(versionierendateitemp & StringTable.ResolveString(-896957476))
                            End Using
                            Try
                                System.IO.File.Delete(versionierendateitemp)
                            Catch ex As Exception
                            End Try
                            NeueName += StringTable.ResolveString(-896957476)
                            versionierendateitemp += StringTable.ResolveString(-896957476)
                            Application.DoEvents()
                        End If

                        ' Encrypts the temp file into NeueName with the same per-mode rules as
                        ' above. Without versioning, the temp file itself becomes the upload
                        ' source.
                        If versionieren = True Then
                            Dim verschlüsseln2 As New FileEncryptor
                            If versionierenGZIP = True Then
                                verschlüsseln2.EncryptFile(versionierendateitemp, NeueName, versionstring, FileEncryptor.EncryptionMode.Gzip, 4096)
                            End If
                            If versionierenDeflate = True Then
                                verschlüsseln2.EncryptFile(versionierendateitemp, NeueName, versionstring, FileEncryptor.EncryptionMode.Deflate, 4096)
                            End If
                            If versionierenBZIP2 = True Then
                                verschlüsseln2.EncryptFile(versionierendateitemp, NeueName, versionstring, FileEncryptor.EncryptionMode.BZip2, 4096)
                            End If
                            If versionierenSSL = True Then
                                verschlüsseln2.EncryptFile(versionierendateitemp, NeueName, versionstring, FileEncryptor.EncryptionMode.SSL, 4096)
                            End If
                            Application.DoEvents()
                        Else
                            NeueName = versionierendateitemp
                        End If
                    End If

                    Try
                        ' Drops the first three characters and swaps backslashes for slashes;
                        ' C:\Data\a.txt becomes Data/a.txt. A path shorter than three characters
                        ' throws and is reported by the outer Catch.
                        destination = absender.Remove(0, 3)
                        destination = destination.Replace("\"c, "/"c)
                        Invoke(New UiCallback(AddressOf ShowCurrentFile), onlinebackupZielfestplatte & destination)

                        Try
                            Application.DoEvents()
                            ' Upload happens only when the staged file exists.
                            If My.Computer.FileSystem.FileExists(NeueName) = True Then
                                Try
                                    ' Keeps the text before the last separator, converts
                                    ' backslashes, then drops two leading characters, so C:\Data
                                    ' becomes C:/Data and then /Data. The remote folder is
                                    ' therefore the prefix, the optional timestamp, and this path.
                                    Dim pfadOvDateienVolleges As String = absender.Remove(absender.LastIndexOf(StringTable.ResolveString(-896954364)))
                                    pfadOvDateienVolleges = pfadOvDateienVolleges.Replace("\"c, "/"c)
                                    pfadOvDateienVolleges = pfadOvDateienVolleges.Remove(0, 2)

                                    SharpBoxloop.CreateFolder(StringTable.ResolveString(-896964746) & jetztzeit & pfadOvDateienVolleges)
                                    ' CreateFolder precedes UploadFile so the target folder
                                    ' exists. A failure in either call aborts the entire run: the
                                    ' staged file is deleted, everything is closed, and remaining
                                    ' rows stay unprocessed.
                                    SharpBoxloop.UploadFile(NeueName, StringTable.ResolveString(-896964746) & jetztzeit & pfadOvDateienVolleges)

                                    Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896970619) & hochgeladenName)
                                Catch ex As Exception
                                    Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896971916) & ex.Message)
                                    If versionieren = True Then
                                        Try
                                            System.IO.File.Delete(NeueName)
                                        Catch ex2 As Exception
                                        End Try
                                    End If
                                    Invoke(New UiCallback(AddressOf SetScheduleStatus), StringTable.ResolveString(-896950122))
                                    Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
                                    reader.Close()
                                    verbinden.Close()
                                    SharpBoxloop.Close()
                                    Exit Sub
                                End Try
                            End If

                            ' A queued directory is mirrored as a remote folder. Failures are only
                            ' reported, and the loop continues.
                            If My.Computer.FileSystem.DirectoryExists(absender) = True Then
                                Try
                                    destination = destination.Replace("\"c, "/"c)
                                    SharpBoxloop.CreateFolder(StringTable.ResolveString(-896958003) & jetztzeit & destination)
                                Catch ex As Exception
                                    Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972643))
                                End Try
                            End If
                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972575))
                        End Try
                        Application.DoEvents()

                        Try
                            abfragen.Open()
                            ' First update, using the quote-escaped path. The second update adds
                            ' the file's last write time as culture-formatted text; for a missing
                            ' file GetLastWriteTime returns a fixed placeholder time instead of
                            ' throwing, and any error in that second statement is ignored.
                            aktualisieren = StringTable.ResolveString(-896972732) & absenderDatenbank.Replace("'", "''") & StringTable.ResolveString(-896959489)
                            lesen = New SqlCeCommand(aktualisieren, abfragen)
                            lesen.ExecuteNonQuery()

                            Try
                                aktualisieren = StringTable.ResolveString(-896959335) & zuitemsub & StringTable.ResolveString(-896959276) & CStr(System.IO.File.GetLastWriteTime(absenderDatenbank)) & StringTable.ResolveString(-896959271)
                                lesen = New SqlCeCommand(aktualisieren, abfragen)
                                lesen.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try

                            abfragen.Close()
                        Catch ex As Exception
                            abfragen.Close()
                            Invoke(New UiCallback(AddressOf ReportStatus), StringTable.ResolveString(-896961110) & ex.Message)
                        End Try

                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf ReportStatus), StringTable.ResolveString(-896958474) & ex.Message)
                    End Try
                End If

                ' Delete branch. The remote path is built from the prefix, the target prefix and
                ' the path without its first three characters, and backslashes become slashes.
                If status = StringTable.ResolveString(-896959240) Then 'Datei im Ziel löschen
                    Try
                        destination = absender.Remove(0, 3)
                        Invoke(New UiCallback(AddressOf ShowCurrentFile), onlinebackupZielfestplatte & destination)
                        Dim löschenordner As String = StringTable.ResolveString(-896958003) & onlinebackupZielfestplatte & destination
                        löschenordner = löschenordner.Replace("\"c, "/"c)
                        Application.DoEvents()
                        Try
                            SharpBoxloop.DeleteFileSystemEntry(StringTable.ResolveString(-896964746) & löschenordner)
                            Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972392) & löschenordner & StringTable.ResolveString(-896961073))
                        Catch ex As Exception
                            ' Delete errors are reported only when date folders are off. With them
                            ' on, a failing delete passes silently.
                            If datumsordner = False Then
                                Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972413) & ex.Message)
                            End If
                        End Try
                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972371) & ex.Message)
                    End Try

                    Try
                        abfragen.Open()
                        ' Marks the row in the database whether or not the remote delete
                        ' succeeded.
                        aktualisieren = StringTable.ResolveString(-896972340) & zuitemsub & StringTable.ResolveString(-896959052)
                        lesen = New SqlCeCommand(aktualisieren, abfragen)
                        lesen.ExecuteNonQuery()
                        abfragen.Close()
                    Catch ex As Exception
                        abfragen.Close()
                        Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972543) & ex.Message)
                    End Try
                End If

                ' Rename branch. zielpfadD is the old path without its first three characters, and
                ' destination is reduced to the text after the last separator.
                ' RenameFileSystemEntry receives the old remote path and only the new name.
                If status = StringTable.ResolveString(-896959013) Then
                    Try
                        zielpfadD = vonabsender.Remove(0, 3)
                        destination = absender.Remove(0, 3)
                        destination = destination.Remove(0, destination.LastIndexOf(StringTable.ResolveString(-896954364)) + 1)
                        Dim onlinebackuporderumbenennen As String = StringTable.ResolveString(-896958003) & onlinebackupZielfestplatte & zielpfadD
                        onlinebackuporderumbenennen = onlinebackuporderumbenennen.Replace("\"c, "/"c)
                        Invoke(New UiCallback(AddressOf ShowCurrentFile), onlinebackupZielfestplatte & zielpfadD)
                        Application.DoEvents()

                        ' Both branches issue the same rename and differ only in the error text
                        ' reported. As with deletes, errors stay silent when date folders are on.
                        If My.Computer.FileSystem.FileExists(onlinebackupZielfestplatte & zielpfadD) = True Then
                            Try
                                SharpBoxloop.RenameFileSystemEntry(StringTable.ResolveString(-896964746) & onlinebackuporderumbenennen, destination)
                                Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972493) & destination)
                            Catch ex As Exception
                                If datumsordner = False Then
                                    Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972459) & ex.Message)
                                End If
                            End Try
                        Else
                            Try
                                SharpBoxloop.RenameFileSystemEntry(StringTable.ResolveString(-896964746) & onlinebackuporderumbenennen, destination)
                                Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972493) & destination)
                            Catch ex As Exception
                                If datumsordner = False Then
                                    Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896972418) & ex.Message)
                                End If
                            End Try
                        End If
                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf ReportStatus), onlinebackupAnbieter & StringTable.ResolveString(-896973175) & ex.Message)
                    End Try

                    Try
                        Application.DoEvents()
                        Try
                            abfragen.Open()
                            ' The row's size value is concatenated as a number into the statement.
                            aktualisieren = StringTable.ResolveString(-896973099) & groesse & ""
                            lesen = New SqlCeCommand(aktualisieren, abfragen)
                            lesen.ExecuteNonQuery()
                            abfragen.Close()
                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf ReportStatus), ex.Message)
                        End Try
                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf ReportStatus), StringTable.ResolveString(-896959812) & ex.Message)
                    End Try
                End If

                ' Stop request from the UI label. A final statement runs, FinishStoppedRun resets
                ' the form, and the reader, connection and storage are closed before returning.
                If StopSignalLabel.Text = StringTable.ResolveString(-896936294) Then
                    Try
                        abfragen.Open()
                        aktualisieren = StringTable.ResolveString(-896956164)
                        lesen = New SqlCeCommand(aktualisieren, abfragen)
                        lesen.ExecuteNonQuery()
                        abfragen.Close()
                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf ReportStatus), ex.Message)
                    End Try
                    Invoke(New UiCallback(AddressOf FinishStoppedRun), StringTable.ResolveString(-896950122))
                    reader.Close()
                    verbinden.Close()
                    SharpBoxloop.Close()
                    Exit Sub
                End If

                ' Second cancellation check, after the row's work. It also hides the progress
                ' display, which the earlier check does not.
                If _various1Worker.CancellationPending = True Then

                    System.Threading.Thread.Sleep(1000)
                    reader.Close()
                    verbinden.Close()
                    If versionieren = True Then
                        Try
                            System.IO.File.Delete(NeueName)
                        Catch ex As Exception
                        End Try
                    End If
                    Invoke(New UiCallback(AddressOf SetScheduleStatus), StringTable.ResolveString(-896950122))
                    Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
                    Invoke(New UiCallback(AddressOf ToggleProgressDisplay), StringTable.ResolveString(-896950122))
                    Exit Sub
                End If

                ' Per-row cleanup of staging files. The deletes of NeueName are guarded by the
                ' flags because, when neither flag is set, NeueName may be the original file.
                ' File.Delete on a missing file does not throw, and other errors are swallowed.
                If versionieren = True Then
                    Try
                        System.IO.File.Delete(NeueName)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    System.IO.File.Delete(versionierendateitemp)
                Catch ex As Exception
                End Try
                If versionierenzip = True Then
                    Try
                        System.IO.File.Delete(NeueName)
                    Catch ex As Exception
                    End Try
                End If
            End While

            ' Normal end of the queue: the reader and connection are released here.
            reader.Close()
            verbinden.Close()

        Catch ex As Exception
            ' Any failure in the count or the loop lands here. The UI is reset, the message is
            ' reported, and the storage is closed; execution then continues into the final reset
            ' below.
            Invoke(New UiCallback(AddressOf SetScheduleStatus), StringTable.ResolveString(-896950122))
            Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
            Invoke(New UiCallback(AddressOf ReportStatus), ex.Message)
            SharpBoxloop.Close()
        End Try

        Try
            ' Shared final reset of the current-file and schedule labels, reached after both
            ' normal completion and the loop's Catch.
            Invoke(New UiCallback(AddressOf ShowCurrentFile), StringTable.ResolveString(-896949438))
            Invoke(New UiCallback(AddressOf SetScheduleStatus), StringTable.ResolveString(-896950122))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        SharpBoxloop.Close()

        ' Hides the progress display and resets the processed counter shown during the loop.
        Invoke(New UiCallback(AddressOf ToggleProgressDisplay), StringTable.ResolveString(-896950122))
        Invoke(New UiCallback(AddressOf ShowProcessedCount), StringTable.ResolveString(-896950122))
    End Sub

End Class
