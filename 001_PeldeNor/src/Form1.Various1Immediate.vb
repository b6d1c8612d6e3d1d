' Runs one backup pass as the DoWork handler of a BackgroundWorker, so every UI change is
' marshalled to the form's thread through Me.Invoke with UiCallback. Settings come first from the
' local SQL CE database at datenbankpfad: the mode flags, the WebDAV credentials and customer
' name, the server URL and the date-folder switch. A SharpBox CloudStorage client is then opened
' over WebDAV. Each row of the job query runs one pass over _various1ListBox. In that pass each
' entry is either zipped and/or encrypted locally, or handed off through info files in
' CommonApplicationData, and the result is uploaded under a path built from the timestamp and the
' entry's own path. The normal end, the cancel exit and the early exits each increment the shared
' BackupCounter. After the normal end, further flags can send HTTP GET notifications.
Imports System.IO
Imports System.Data.SqlServerCe
Imports Ionic.Zip
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports System.Threading

Partial Public Class Form1

    ''' <summary>
    ''' Background worker body for one backup run. It reads the mode flags, the cloud account
    ''' and the date-folder setting from the local database. For each entry of _various1ListBox it
    ''' zips and/or encrypts the entry into work folders beside the executable, uploads the
    ''' result and deletes the work copies. Every exit that resets the UI also increments
    ''' BackupCounter.
    ''' </summary>
    Private Sub RunBackup15(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _worker9.DoWork
        Dim kunde As String
        Dim dbcommand As SqlCeCommand
        Dim com2 As SqlCeCommand
        Dim connection As SqlCeConnection
        Dim connection2 As SqlCeConnection
        Dim quellpfad As String
        Dim zielpfad As String
        Dim check_programmfiles_exist As String
        Dim fullbackup As Boolean
        Dim app_gesendet As Boolean
        Dim serverport As String
        Dim appstartpfad As String
        Dim backuppasswort As String
        Dim zipdelete As String
        Dim workdir As String
        Dim pfade_tabellen As String
        Dim serverurl As String
        Dim incrementelbackup As Boolean
        Dim dbreader As SqlCeDataReader
        Dim fullbackupstart As Boolean
        Dim programmfile As String
        Dim datenb_gesendet As Boolean
        Dim username As String
        Dim server As String
        Dim passwort As String
        Dim zielteilpfad As String
        Dim SQL_anfrage As String
        Dim dbvz As String
        Dim activeprofile As String
        Dim quellteilpfad As String
        Dim differentialbackup As Boolean
        Dim cloudconfig As ICloudStorageConfiguration
        Dim credentials As GenericNetworkCredentials
        Dim client1 As CloudStorage
        Dim serverpath As String
        Dim msusername As String
        Dim mspassword As String
        Dim backupverschlüss As Boolean
        Dim datumsordner As Boolean
        Dim userdataordner As String
        Dim startsoft As String
        Dim aktuelle_datnummer As String
        Dim backupverschlüsszipped As Boolean
        Dim totalcount As Long
        Dim filename As String
        Dim zielpfadrelativ As String
        Dim i As Integer
        Dim verschluessler As FileEncryptor
        Dim sWriter As StreamWriter
        Dim m_InfoFile As String
        Dim FILENAME2 As String
        Dim appPath As String
        Dim filename24 As String
        Dim sReader As StreamReader
        Dim MyStringArray() As String
        Dim verschluesslere As FileEncryptor
        Dim get_method As String
        Dim transaction As System.Net.WebClient
        Dim get_method2 As String
        Dim transaction2 As System.Net.WebClient

        ' With _various1CheckBox unchecked nothing is backed up. If no cancellation is pending, the
        ' worker returns without touching the UI or BackupCounter.
        If _various1CheckBox.Checked = False Then
            If Me._worker9.CancellationPending = False Then
                Exit Sub
            End If
            ' DoWork runs on a worker thread, so every UI change goes through Me.Invoke. This
            ' sequence of progress, status, button and running-state calls is the same reset used
            ' at the other exits.
            Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringTable.ResolveString(-896950122))
            Me.Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896949438))
            Me.Invoke(New UiCallback(AddressOf SetButtonState), StringTable.ResolveString(-896957505))
            Me.Invoke(New UiCallback(AddressOf SetBackupRunning), StringTable.ResolveString(-896950122))
            BackupCounter += 1
            Exit Sub
        End If

        ' These calls mark the run as started, clear the progress bar and switch the button state
        ' before any database or network work begins.
        Me.Invoke(New UiCallback(AddressOf SetBackupRunning), StringTable.ResolveString(-896936294))
        Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringTable.ResolveString(-896950122))
        Me.Invoke(New UiCallback(AddressOf ResetProgress), StringTable.ResolveString(-896950122))
        Me.Invoke(New UiCallback(AddressOf SetButtonState), StringTable.ResolveString(-896957597))

        ' Both connections use the same connection string. connection serves the short settings
        ' queries, each opened and closed in turn. connection2 carries the date-folder query and
        ' later holds the job reader open for the whole item loop.
        connection = New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))
        connection2 = New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956456))
        ' These defaults remain in effect when a query returns no row, returns a null column, or
        ' its Try swallows an exception.
        userdataordner = String.Empty
        activeprofile = String.Empty
        quellteilpfad = String.Empty
        zielteilpfad = String.Empty
        pfade_tabellen = String.Empty
        startsoft = String.Empty
        fullbackupstart = False
        fullbackup = False
        differentialbackup = False
        incrementelbackup = False
        backuppasswort = String.Empty
        mspassword = String.Empty
        msusername = String.Empty
        backupverschlüss = False
        quellpfad = String.Empty
        zielpfad = String.Empty

        ' The folder of the running assembly is forced to end with the same suffix string that is
        ' later prefixed to the work-folder names, so concatenation yields child paths.
        programmfile = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If programmfile.EndsWith(StringTable.ResolveString(-896954364)) = False Then
            programmfile = programmfile & StringTable.ResolveString(-896954364)
        End If

        check_programmfiles_exist = programmfile & StringTable.ResolveString(-896957049)

        zipdelete = String.Empty
        Application.DoEvents()

        backupverschlüsszipped = False
        ' An exception in this first settings query stops the job. The later queries swallow
        ' theirs: a missing table or column there leaves the defaults above.
        Try
            ' The command is executed twice, once by ExecuteNonQuery and again by ExecuteReader.
            ' Only the reader's rows are used.
            SQL_anfrage = StringTable.ResolveString(-896955460)
            connection.Open()
            dbcommand = New SqlCeCommand(SQL_anfrage, connection)
            dbcommand.ExecuteNonQuery()
            dbreader = dbcommand.ExecuteReader()

            ' With several rows, the last non-null value of each column wins. For example, a flag
            ' read as True in row one and False in row two ends as False. A missing column throws
            ' and lands in the Catch below.
            Do While dbreader.Read()
                If IsDBNull(dbreader(StringTable.ResolveString(-896928502))) = False Then
                    backupverschlüss = dbreader(StringTable.ResolveString(-896928502))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896927987))) = False Then
                    backuppasswort = dbreader(StringTable.ResolveString(-896927987))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896927950))) = False Then
                    fullbackupstart = dbreader(StringTable.ResolveString(-896927950))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896927964))) = False Then
                    fullbackup = dbreader(StringTable.ResolveString(-896927964))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896928537))) = False Then
                    differentialbackup = dbreader(StringTable.ResolveString(-896928537))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896927954))) = False Then
                    incrementelbackup = dbreader(StringTable.ResolveString(-896927954))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896927920))) = False Then
                    backupverschlüsszipped = dbreader(StringTable.ResolveString(-896927920))
                End If
            Loop
            dbreader.Close()
            connection.Close()
        Catch ex As Exception
            ' Without its settings the job can't tell whether to encrypt, so it stops as at a failed login.
            connection.Close()
            Me.Invoke(New UiCallback(AddressOf AddLogEntry), ex.Message)
            Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringTable.ResolveString(-896950122))
            Me.Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896949438))
            Me.Invoke(New UiCallback(AddressOf SetButtonState), StringTable.ResolveString(-896957505))
            Me.Invoke(New UiCallback(AddressOf SetBackupRunning), StringTable.ResolveString(-896950122))
            BackupCounter += 1
            Exit Sub
        End Try

        'Kundennamen herauslesen
        kunde = String.Empty
        Try
            ' This query supplies the WebDAV password and user name and the customer name. The
            ' customer name feeds the server lookup and prefixes the log lines.
            SQL_anfrage = StringTable.ResolveString(-896955225)
            connection.Open()
            dbcommand = New SqlCeCommand(SQL_anfrage, connection)
            dbcommand.ExecuteNonQuery()
            dbreader = dbcommand.ExecuteReader()
            Do While dbreader.Read()
                If IsDBNull(dbreader(StringTable.ResolveString(-896927987))) = False Then
                    mspassword = dbreader(StringTable.ResolveString(-896927987))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896935130))) = False Then
                    msusername = dbreader(StringTable.ResolveString(-896935130))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896928010))) = False Then
                    kunde = dbreader(StringTable.ResolveString(-896928010))
                End If
            Loop
            dbreader.Close()
            connection.Close()
        Catch ex As Exception
        End Try

        serverurl = String.Empty
        Try
            ' Single quotes in the customer name are doubled so the name stays inside the SQL
            ' literal. A name containing O'Neil is sent as O''Neil. An empty name still runs the
            ' query, and then no row may match, leaving serverurl empty.
            SQL_anfrage = StringTable.ResolveString(-896970125) & kunde.Replace("'", "''") & StringTable.ResolveString(-896956961)
            connection.Open()
            dbcommand = New SqlCeCommand(SQL_anfrage, connection)
            dbcommand.ExecuteNonQuery()
            dbreader = dbcommand.ExecuteReader()
            Do While dbreader.Read()
                If IsDBNull(dbreader(StringTable.ResolveString(-896928024))) = False Then
                    serverurl = dbreader(StringTable.ResolveString(-896928024))
                End If
            Loop
            dbreader.Close()
            connection.Close()
        Catch ex As Exception
        End Try

        ' CStr(Now) follows the current culture's date and time format. Colons and slashes become
        ' dots and the space between date and time becomes a hyphen. A time part of 14:05:09 turns
        ' into 14.05.09, so the stamp can serve as a remote folder name.
        aktuelle_datnummer = CStr(Now)
        aktuelle_datnummer = aktuelle_datnummer.Replace(":"c, "."c)
        aktuelle_datnummer = aktuelle_datnummer.Replace("/"c, "."c)
        aktuelle_datnummer = StringTable.ResolveString(-896958003) & aktuelle_datnummer.Replace(" "c, "-"c)

        datumsordner = False
        ' This query is not inside a Try. An exception here ends DoWork, and BackgroundWorker
        ' reports it to RunWorkerCompleted without the UI reset or the counter increment.
        connection2.Open()
        SQL_anfrage = StringTable.ResolveString(-896969855)
        dbcommand = New SqlCeCommand(SQL_anfrage, connection2)
        dbcommand.ExecuteNonQuery()
        dbreader = dbcommand.ExecuteReader()
        Do While dbreader.Read()
            If IsDBNull(dbreader(StringTable.ResolveString(-896925837))) = False Then
                datumsordner = dbreader(StringTable.ResolveString(-896925837))
            End If
        Loop
        ' With the date folder switched off the stamp becomes empty, so the remote paths built
        ' below omit the dated level.
        If datumsordner = False Then
            aktuelle_datnummer = String.Empty
        End If
        connection2.Close()

        serverpath = serverurl
        client1 = New CloudStorage()
        credentials = New GenericNetworkCredentials()
        credentials.UserName = msusername
        credentials.Password = mspassword
        ' If the WebDAV connection cannot be opened, or New Uri throws because serverurl is empty
        ' or not absolute, the failure is logged for this customer, the UI is reset, the counter
        ' is incremented and nothing is processed.
        Try
            cloudconfig = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(serverpath))
            client1.Open(cloudconfig, credentials)
        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf AddLogEntry), kunde & StringTable.ResolveString(-896969787))
            Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringTable.ResolveString(-896950122))
            Me.Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896949438))
            Me.Invoke(New UiCallback(AddressOf SetButtonState), StringTable.ResolveString(-896957505))
            Me.Invoke(New UiCallback(AddressOf SetBackupRunning), StringTable.ResolveString(-896950122))
            BackupCounter += 1
            Exit Sub
        End Try

        appstartpfad = String.Empty
        ' The job reader stays open on connection2 while the list is processed. Each row supplies
        ' zipdelete and triggers one complete pass over every list entry, so N rows upload the
        ' list N times. With no rows nothing is uploaded, but the UI reset below still runs.
        dbvz = StringTable.ResolveString(-896958316)
        connection2.Open()
        com2 = New SqlCeCommand(dbvz, connection2)
        dbreader = com2.ExecuteReader()
        Do While dbreader.Read()
            If IsDBNull(dbreader(StringTable.ResolveString(-896933764))) = False Then
                zipdelete = dbreader(StringTable.ResolveString(-896933764))
            End If

            Me.Invoke(New UiCallback(AddressOf ResetProgress), StringTable.ResolveString(-896950122))
            ' A failure such as a missing folder leaves totalcount at 0. The maximum counts
            ' files under zipdelete, while the value set later is the index into _various1ListBox.
            totalcount = 0
            Try
                ' The file pattern comes from the string table. Subfolders are included in the
                ' count.
                totalcount += My.Computer.FileSystem.GetFiles(zipdelete, FileIO.SearchOption.SearchAllSubDirectories, StringTable.ResolveString(-896958327)).Count
            Catch ex As Exception
            End Try
            Me.Invoke(New UiCallback(AddressOf SetProgressMaximum), totalcount.ToString)

            ' Like the count above, a missing folder lists no file.
            Try
            ' Each file name is passed to ShowCurrentFile before any entry is processed. This
            ' listing does not drive the uploads, which come from the list box.
            For Each filename In My.Computer.FileSystem.GetFiles(zipdelete, FileIO.SearchOption.SearchAllSubDirectories, StringTable.ResolveString(-896958327))
                Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), filename)
            Next
            Catch ex As Exception
            End Try

            ' Each list entry is a full local path to a file or a folder. The steps for one entry
            ' are: local processing or hand-off, then the cancel check, then the upload, then
            ' deletion of the work copies.
            For i = 0 To _various1ListBox.Items.Count - 1
                Me.Invoke(New UiCallback(AddressOf SetStatusText), _various1ListBox.Items.Item(i))
                quellpfad = _various1ListBox.Items.Item(i).ToString
                ' Two work paths beside the executable share the entry's file name. zielpfad
                ' receives encrypted or zipped output, and zielpfadrelativ is the file the
                ' hand-off branch expects to be written.
                zielpfad = programmfile & StringTable.ResolveString(-896969979) & Path.GetFileName(quellpfad)
                zielpfadrelativ = programmfile & StringTable.ResolveString(-896969923) & Path.GetFileName(quellpfad)

                'ordner erzeugen
                If Directory.Exists(programmfile & StringTable.ResolveString(-896969979)) = False Then
                    Directory.CreateDirectory(programmfile & StringTable.ResolveString(-896969979))
                End If
                If Directory.Exists(programmfile & StringTable.ResolveString(-896969923)) = False Then
                    Directory.CreateDirectory(programmfile & StringTable.ResolveString(-896969923))
                End If

                ' A reachable entry is processed in place. Otherwise the else branch hands its
                ' path to whichever process reads the request file and waits for it.
                If PathAccessible(quellpfad) = True Then

                    ' After zipping, quellpfad points at the zip and zielpfad gets a second
                    ' suffix, so encryption reads the zip and writes to a different file. For an
                    ' entry named a.txt, the zip is a.txt plus the first suffix and the encrypted
                    ' output is a.txt plus the second suffix.
                    If backupverschlüsszipped = True Then
                        Using zipo As ZipFile = New ZipFile
                            zipo.AddFile(quellpfad)
                            zipo.Save(zielpfad & StringTable.ResolveString(-896958133))
                        End Using
                        quellpfad = zielpfad & StringTable.ResolveString(-896958133)
                        zielpfad = zielpfad & StringTable.ResolveString(-896957476)
                    End If
                    Application.DoEvents()
                    If backupverschlüss = True Then
                        verschluessler = New FileEncryptor

                        ' The four mode flags are checked independently. If several are True, each
                        ' call encrypts again into the same zielpfad. If none is True, no
                        ' encrypted file is written although encryption is on.
                        If fullbackupstart = True Then
                            verschluessler.encrypt(quellpfad, zielpfad, backuppasswort, FileEncryptor.EncryptionMode.FullBackupStart, 4096)
                        End If

                        If fullbackup = True Then
                            verschluessler.encrypt(quellpfad, zielpfad, backuppasswort, FileEncryptor.EncryptionMode.FullBackup, 4096)
                        End If

                        If differentialbackup = True Then
                            verschluessler.encrypt(quellpfad, zielpfad, backuppasswort, FileEncryptor.EncryptionMode.Differential, 4096)
                        End If
                        If incrementelbackup = True Then
                            verschluessler.encrypt(quellpfad, zielpfad, backuppasswort, FileEncryptor.EncryptionMode.Incremental, 4096)
                        End If

                        Application.DoEvents()

                    ElseIf backupverschlüsszipped = True Then
                        ' Zipped but not encrypted: the zip in the work folder is renamed with a
                        ' further suffix. A failed rename is ignored and the entry continues to
                        ' the upload step.
                        Try
                            Rename(quellpfad, quellpfad & StringTable.ResolveString(-896958083))
                        Catch ex As Exception
                        End Try
                    Else
                        'kopieren
                        zielpfad = quellpfad

                    End If
                Else

                    ' Thread.Sleep takes milliseconds. If ReadCounter returns 1, a log line is
                    ' written once and the worker polls about every three seconds until the value
                    ' changes.
                    Thread.Sleep(509)
                    If ReadCounter() = 1 Then

                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), kunde & StringTable.ResolveString(-896969898))

                        While ReadCounter() = 1
                            Thread.Sleep(2971)
                        End While
                    End If

                    ' While the hand-off runs, the speed label is blue and LogToDatabase receives
                    ' one marker. Both are reset after the wait: the label turns black and the log
                    ' receives 0.
                    LogToDatabase(StringTable.ResolveString(-896936294))
                    Invoke(New MethodInvoker(Sub() _speedLabel.ForeColor = Color.Blue))

                    appPath = Environment.GetFolderPath( _
                    Environment.SpecialFolder.CommonApplicationData)

                    If appPath.EndsWith(StringTable.ResolveString(-896954364)) = False Then
                        appPath = appPath & StringTable.ResolveString(-896954364)
                    End If

                    m_InfoFile = appPath & StringTable.ResolveString(-896969857)

                    ' The request file is overwritten with two lines, the source path and
                    ' zielpfadrelativ. The zip and encrypt steps below read zielpfadrelativ, so
                    ' they depend on a file having been written there.
                    sWriter = New StreamWriter(m_InfoFile, False)
                    sWriter.WriteLine(quellpfad)
                    sWriter.WriteLine(zielpfadrelativ)

                    sWriter.Close()

                    ' m_InfoFile now names the status file that is polled, no longer the request
                    ' file.
                    m_InfoFile = appPath & StringTable.ResolveString(-896969879)

                    filename24 = String.Empty
                    Try

                        ' This loop has no timeout and waits as long as the helper does. A
                        ' status file that is missing or unreadable counts as not finished.
                        While filename24 <> StringTable.ResolveString(-896957660)
                            Try
                                sReader = New StreamReader(m_InfoFile)
                                FILENAME2 = sReader.ReadToEnd()
                                MyStringArray = Split( _
                     FILENAME2, StringTable.ResolveString(-896954200))
                                ' Only the text before the first separator in the status file is
                                ' compared with the completion string.
                                filename24 = MyStringArray(0)
                                sReader.Close()
                            Catch
                            End Try

                            Application.DoEvents()
                            Thread.Sleep(1000)
                        End While
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                    Application.DoEvents()

                    ' After completion the status file is overwritten with a different value.
                    ' Without this step, the next entry's wait would see the old completion value
                    ' and go on at once.
                    sWriter = New StreamWriter(m_InfoFile, False)
                    sWriter.WriteLine(StringTable.ResolveString(-896957649))

                    sWriter.Close()

                    Invoke(New MethodInvoker(Sub() _speedLabel.ForeColor = Color.Black))

                    LogToDatabase(CStr(0))

                    Application.DoEvents()

                    If backupverschlüsszipped = True Then
                        Using zipoz As ZipFile = New ZipFile
                            ' Inside the zip, the entry is named with the list item's full path
                            ' string rather than the work file name. The unzipped work file is
                            ' then deleted.
                            zipoz.AddFile(zielpfadrelativ).FileName = _various1ListBox.Items.Item(i).ToString
                            zipoz.Save(zielpfadrelativ & StringTable.ResolveString(-896957476))
                        End Using
                        Try
                            File.Delete(zielpfadrelativ)
                        Catch ex As Exception

                        End Try

                        ' Both paths take the zip suffix. Encryption below then reads the zip and
                        ' writes to zielpfad. Without encryption, zielpfad is set to the zip for
                        ' upload.
                        zielpfad = zielpfad & StringTable.ResolveString(-896957476)
                        zielpfadrelativ = zielpfadrelativ & StringTable.ResolveString(-896957476)
                        Application.DoEvents()
                    End If
                    If backupverschlüss = True Then

                        verschluesslere = New FileEncryptor

                        If fullbackupstart = True Then
                            ' Encryption reads the hand-off result in zielpfadrelativ and writes
                            ' to zielpfad. The repeated-flag behaviour is the same as in the
                            ' reachable branch.
                            verschluesslere.encrypt(zielpfadrelativ, zielpfad, backuppasswort, FileEncryptor.EncryptionMode.FullBackupStart, 4096)
                        End If

                        If fullbackup = True Then
                            verschluesslere.encrypt(zielpfadrelativ, zielpfad, backuppasswort, FileEncryptor.EncryptionMode.FullBackup, 4096)
                        End If

                        If differentialbackup = True Then
                            verschluesslere.encrypt(zielpfadrelativ, zielpfad, backuppasswort, FileEncryptor.EncryptionMode.Differential, 4096)
                        End If
                        If incrementelbackup = True Then
                            verschluesslere.encrypt(zielpfadrelativ, zielpfad, backuppasswort, FileEncryptor.EncryptionMode.Incremental, 4096)
                        End If

                        Application.DoEvents()
                    Else
                        'kopieren
                        zielpfad = zielpfadrelativ

                    End If

                End If

                pfade_tabellen = _various1ListBox.Items.Item(i).ToString

                Try
                    ' The progress value is the zero-based index of the entry just processed, so
                    ' the first entry sets 0.
                    Me.Invoke(New UiCallback(AddressOf SetProgressValue), i.ToString)
                Catch ex As Exception

                End Try

                ' Cancellation is checked once per entry, after local processing and before the
                ' upload. The work copies are deleted and the client is closed. zielpfad is
                ' deleted only when it holds encrypted or zipped output, never an original entry.
                If Me._worker9.CancellationPending = True Then
                    Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringTable.ResolveString(-896950122))
                    Me.Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896949438))
                    Me.Invoke(New UiCallback(AddressOf SetButtonState), StringTable.ResolveString(-896957505))
                    BackupCounter += 1
                    Try
                        File.Delete(zielpfadrelativ)
                    Catch ex As Exception

                    End Try

                    Try
                        If backupverschlüss = True Or backupverschlüsszipped = True Then File.Delete(zielpfad)
                    Catch ex As Exception

                    End Try

                    client1.Close()
                    Exit Sub
                End If

                'kuerzt die backup pfade aus dem filesystem
                zielteilpfad = pfade_tabellen.Remove(0, 3)
                zielteilpfad = zielteilpfad.Replace("\"c, "/"c)
                Application.DoEvents()

                Try
                    Application.DoEvents()

                    If My.Computer.FileSystem.FileExists(_various1ListBox.Items.Item(i)) Then
                        Try

                            ' The parent folder is cut at the last occurrence of the separator
                            ' string. Slashes replace backslashes and the first two characters, a
                            ' drive letter and colon, are removed.
                            quellteilpfad = pfade_tabellen.Remove(pfade_tabellen.LastIndexOf(StringTable.ResolveString(-896954364)))
                            quellteilpfad = quellteilpfad.Replace("\"c, "/"c)
                            quellteilpfad = quellteilpfad.Remove(0, 2)

                            Try

                                ' appstartpfad remembers the parent of the last successful upload,
                                ' so consecutive files in one folder request folder creation only
                                ' once. A CreateFolder error, for example when the folder already
                                ' exists, is ignored.
                                If appstartpfad <> quellteilpfad Then
                                    client1.CreateFolder(StringTable.ResolveString(-896964746) & aktuelle_datnummer & quellteilpfad)
                                End If

                            Catch ex As Exception
                            End Try

                            ' The upload goes to the root prefix plus the optional date stamp plus
                            ' the parent path. appstartpfad and the success log line are updated
                            ' only after UploadFile returns.
                            client1.UploadFile(zielpfad, StringTable.ResolveString(-896964746) & aktuelle_datnummer & quellteilpfad)
                            appstartpfad = quellteilpfad
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), kunde & StringTable.ResolveString(-896970619) & pfade_tabellen)
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringTable.ResolveString(-896970562))
                        End Try
                    End If

                    ' For a folder entry, only the matching remote folder is created. This block
                    ' uploads none of the folder's files.
                    If My.Computer.FileSystem.DirectoryExists(_various1ListBox.Items.Item(i)) Then
                        Try

                            zielteilpfad = zielteilpfad.Replace("\"c, "/"c)
                            client1.CreateFolder(StringTable.ResolveString(-896964746) & aktuelle_datnummer & StringTable.ResolveString(-896958003) & zielteilpfad)

                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), StringTable.ResolveString(-896958003) & zielteilpfad & StringTable.ResolveString(-896961764))

                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), kunde & StringTable.ResolveString(-896970691))

                        End Try
                    End If

                Catch ex As Exception
                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), kunde & StringTable.ResolveString(-896970368) & ex.Message)

                End Try

                ' Deleting zielpfad depends on the flags. In the plain-copy case, where zielpfad
                ' is the original entry, the original is kept.
                If backupverschlüss = True Then
                    Try
                        File.Delete(zielpfad)
                    Catch ex As Exception

                    End Try
                End If

                Try
                    ' File.Delete does not throw for a missing file, so this also runs for
                    ' reachable entries that never produced a zielpfadrelativ.
                    File.Delete(zielpfadrelativ)
                Catch ex As Exception

                End Try
                If backupverschlüsszipped = True Then
                    Try
                        File.Delete(zielpfad)
                    Catch ex As Exception
                    End Try

                End If

            Next

        Loop
        ' All job rows are done. The reader's connection is released before the final UI reset.
        connection2.Close()

        workdir = String.Empty
        ' workdir keeps what follows the first separator in the last row's zipdelete. With no
        ' rows, zipdelete is empty, IndexOf returns -1 and Remove(0, 0) leaves an empty string.
        workdir = zipdelete.Remove(0, zipdelete.IndexOf(StringTable.ResolveString(-896954364)) + 1)

        ' This normal end also clears the running state and closes the cloud client before
        ' incrementing BackupCounter.
        Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringTable.ResolveString(-896950122))
        Me.Invoke(New UiCallback(AddressOf SetStatusText), StringTable.ResolveString(-896949438))
        Me.Invoke(New UiCallback(AddressOf SetButtonState), StringTable.ResolveString(-896957505))
        client1.Close()
        Me.Invoke(New UiCallback(AddressOf SetBackupRunning), StringTable.ResolveString(-896950122))
        BackupCounter = BackupCounter + 1

        app_gesendet = False
        datenb_gesendet = False
        serverport = String.Empty
        server = String.Empty
        username = String.Empty
        passwort = String.Empty

        ' The notification settings are read only after the UI has been reset. A failure here
        ' shows a message box but still goes on to the checks below with all flags False.
        Try
            connection.Open()
            SQL_anfrage = StringTable.ResolveString(-896958446)

            dbcommand = New SqlCeCommand( _
                         SQL_anfrage, connection)
            dbcommand.ExecuteNonQuery()
            dbreader = dbcommand.ExecuteReader()
            Do While dbreader.Read()

                If IsDBNull(dbreader(StringTable.ResolveString(-896932581))) = False Then
                    app_gesendet = dbreader(StringTable.ResolveString(-896932581))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896932552))) = False Then
                    datenb_gesendet = dbreader(StringTable.ResolveString(-896932552))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896932593))) = False Then
                    serverport = dbreader(StringTable.ResolveString(-896932593))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896932574))) = False Then
                    server = dbreader(StringTable.ResolveString(-896932574))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896932526))) = False Then
                    username = dbreader(StringTable.ResolveString(-896932526))
                End If
                If IsDBNull(dbreader(StringTable.ResolveString(-896932532))) = False Then
                    passwort = dbreader(StringTable.ResolveString(-896932532))
                End If

            Loop
            dbreader.Close()
            connection.Close()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

        ' Uri.EscapeDataString percent-encodes the value, so a space becomes %20 and an ampersand
        ' becomes %26 and cannot split the query. An exception from DownloadString is not caught
        ' and ends DoWork.
        If app_gesendet = True Then
            transaction = New System.Net.WebClient
            get_method = transaction.DownloadString(StringTable.ResolveString(-896958429) & Uri.EscapeDataString(serverport))

        End If

        If datenb_gesendet = True Then
            transaction2 = New System.Net.WebClient
            ' Each of the three values is escaped separately before it is placed between the fixed
            ' query parts, and they are sent in a single GET request.
            get_method2 = transaction2.DownloadString(StringTable.ResolveString(-896958361) & Uri.EscapeDataString(server) & StringTable.ResolveString(-896958043) & Uri.EscapeDataString(username) & StringTable.ResolveString(-896957999) & Uri.EscapeDataString(passwort))

        End If
    End Sub

End Class
