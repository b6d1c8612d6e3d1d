' Runs one online backup pass on a background worker: it reads the backup and online settings from
' a local SQL Server Compact database, opens a WebDAV connection through SharpBox, then walks
' every file under each configured root path and uploads it. A file that can be opened is zipped
' and/or encrypted into a VSS folder next to the program. A file in use is first copied to a temp
' folder through a two-line request file and a status file that is polled until it reports
' completion. Each exit path resets the progress, current-file and status displays through
' UiCallback invokes and increments BackupCounter. A finished run may also send a notification and
' a mail request.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Data.SqlServerCe
Imports Ionic.Zip
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' This runs as the worker's DoWork handler, off the UI thread. All form updates go through
    ''' Me.Invoke. It only continues when _ownCheckBox is checked.
    ''' </summary>
    Private Sub RunBackup17(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles _worker11.DoWork
        'Threadsicherer Zugriff
        If _ownCheckBox.Checked Then
        ElseIf _worker11.CancellationPending = True Then
            Me.Invoke(New UiCallback(AddressOf SetProgressValue), "")
            Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "")
            Me.Invoke(New UiCallback(AddressOf SetStatusText), "])/,P/aP[.aP,.aP;\8+P;\8-]9?M))&")
            Me.Invoke(New UiCallback(AddressOf SetBackupRunning), "")
            BackupCounter += 1
            Exit Sub
        Else
            Exit Sub
        End If

        Me.Invoke(New UiCallback(AddressOf SetBackupRunning), "])/,P/aP[.aP,.aP;\8+P;\8-]9?M))&")
        Me.Invoke(New UiCallback(AddressOf SetProgressValue), "")
        Me.Invoke(New UiCallback(AddressOf ClearOwnFiles), "")
        Me.Invoke(New UiCallback(AddressOf SetStatusText), "Online-Backup läuft")

        '########################
        '# Einstellungsdaten holen

        'Große Variablen:
        Dim webconn As New SqlCeConnection("PWD='<password>';Data Source=" & datenbankpfad & ";")
        ' A second connection to the same database file; its reader over the root-path table stays
        ' open for the whole upload loop, while webconn serves the other queries.
        Dim webconn2 As New SqlCeConnection("PWD='<password>';Data Source=" & datenbankpfad & ";")
        Dim comm As SqlCeCommand
        Dim sql As String
        Dim fullread As SqlCeDataReader
        Dim fullcommand As SqlCeCommand

        'Variablen Einstellungen lesen:
        Dim ftpname As String = String.Empty
        Dim ftppasswort As String = String.Empty
        Dim pathinclude As String = String.Empty
        Dim ziel As String = String.Empty
        Dim BName As String = String.Empty
        Dim ftpquellverzeichnis As String = String.Empty
        Dim fulldaily As Boolean = False
        Dim mo As Boolean = False
        Dim die As Boolean = False
        Dim mi As Boolean = False
        Dim zuiptokey As String = String.Empty
        Dim depasswort As String = String.Empty
        Dim buname As String = String.Empty
        Dim verschluesseln As Boolean = False
        Dim laufwerkopfad As String = String.Empty
        Dim dateiname1 As String = String.Empty
        Dim programmpfad As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        ' A trailing backslash is ensured so that the "VSS\", "temp\" and log file names can be
        ' appended directly.
        If programmpfad.EndsWith("\") = False Then programmpfad = programmpfad & "\"
        Dim datei_errorlog As String = programmpfad & "backup_fehlerprotokoll.txt"
        Dim laufwerksbuchstabe As String = String.Empty
        Application.DoEvents()

        'Einstellungen lesen:
        Dim zip1 As Boolean = False
        ' A read error stops the job, rather than running it without the zip and encryption that may be set.
        Try
            sql = "SELECT * FROM " & "einstellungen_backup"
            webconn.Open()
            comm = New SqlCeCommand(sql, webconn)
            comm.ExecuteNonQuery()
            fullread = comm.ExecuteReader
            ' Each row overwrites the values, so with several rows the last non-null value of each
            ' column wins; a null column keeps the default False or empty string.
            Do While fullread.Read = True
                If Not IsDBNull(fullread.Item(CStr("GAufbewahrungOff"))) Then verschluesseln = fullread.Item(CStr("GAufbewahrungOff"))
                If Not IsDBNull(fullread.Item(CStr("passwort"))) Then zuiptokey = fullread.Item(CStr("passwort"))
                If Not IsDBNull(fullread.Item(CStr("FAktivieren"))) Then fulldaily = fullread.Item(CStr("FAktivieren"))
                If Not IsDBNull(fullread.Item(CStr("FMontag"))) Then mo = fullread.Item(CStr("FMontag"))
                If Not IsDBNull(fullread.Item(CStr("FDienstag"))) Then die = fullread.Item(CStr("FDienstag"))
                If Not IsDBNull(fullread.Item(CStr("FMittwoch"))) Then mi = fullread.Item(CStr("FMittwoch"))
                If Not IsDBNull(fullread.Item(CStr("FAlleLaufwerke"))) Then zip1 = fullread.Item(CStr("FAlleLaufwerke"))
            Loop
            fullread.Close()
            webconn.Close()

        Catch ex As Exception
            ' Without its settings the job can't tell whether to encrypt, so it stops as at a failed connection.
            webconn.Close()
            Me.Invoke(New UiCallback(AddressOf AddLogEntry), ex.Message)
            Me.Invoke(New UiCallback(AddressOf SetProgressValue), "")
            Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "")
            Me.Invoke(New UiCallback(AddressOf SetStatusText), "])/,P/aP[.aP,.aP;\8+P;\8-]9?M))&")
            Me.Invoke(New UiCallback(AddressOf SetBackupRunning), "")
            BackupCounter += 1
            Exit Sub
        End Try

        '############
        'OnlineBackup
        Dim bphp As String = String.Empty
        Try
            sql = "SELECT * FROM " & "einstellungen_oline"
            webconn.Open()
            comm = New SqlCeCommand(sql, webconn)
            comm.ExecuteNonQuery()
            fullread = comm.ExecuteReader
            ' Failures here are swallowed, leaving the user name, password and server address as
            ' empty strings for the connection step below.
            Do While fullread.Read = True
                If Not IsDBNull(fullread.Item(CStr("passwort"))) Then depasswort = fullread.Item(CStr("passwort"))
                If Not IsDBNull(fullread.Item(CStr("buname"))) Then buname = fullread.Item(CStr("buname"))
                If Not IsDBNull(fullread.Item(CStr("Server"))) Then bphp = fullread.Item(CStr("Server"))
            Loop
            fullread.Close()
            webconn.Close()

        Catch ex As Exception

        End Try

        'Inserts auslesen
        Dim aktuellerTag As String = Now
        ' The current time as text in the current culture, with colons turned into dots and the
        ' space into a hyphen, so a time part like 14:07:09 becomes 14.07.09 and the whole stamp
        ' can serve as a remote folder name.
        aktuellerTag = aktuellerTag.Replace(":"c, "."c)
        aktuellerTag = "/" & aktuellerTag.Replace(" "c, "-"c)
        Dim dailyupload As Boolean = False
        ' This query is outside any Try, so a database error here ends the worker with an
        ' exception instead of the usual UI reset.
        webconn2.Open()
        sql = "SELECT * FROM " & "einstellungen_backup"
        comm = New SqlCeCommand(sql, webconn2)


        comm.ExecuteNonQuery()
        fullread = comm.ExecuteReader

        Do While fullread.Read = True
            If Not IsDBNull(fullread.Item(CStr("Inserts"))) Then dailyupload = fullread.Item("Inserts")
        Loop

        ' With Inserts off the stamp is empty and every upload lands in folders directly under the
        ' server root instead of under a per-run stamp folder.
        If dailyupload = False Then
            aktuellerTag = String.Empty
        End If

        webconn2.Close()

        'OnlineBackup
        Dim serveradresse As String = bphp

        Dim storageService As New CloudStorage()
        Dim configuration As ICloudStorageConfiguration
        Dim credentials As GenericNetworkCredentials


        credentials = New GenericNetworkCredentials()
        credentials.UserName = buname
        credentials.Password = depasswort


        'Verbindung zu Server
        '-------------------------------------------------
        Try
            ' If the server address is no URL or the connection fails, the UI is reset and the run
            ' is counted, the same as on cancel, and nothing is uploaded.
            configuration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(serveradresse))
            storageService.Open(configuration, credentials)

        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Verbindung zum Server fehlgeschlagen!")
            'Abbruch komplett
            Me.Invoke(New UiCallback(AddressOf SetProgressValue), "")
            Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "")

            Me.Invoke(New UiCallback(AddressOf SetStatusText), "])/,P/aP[.aP,.aP;\8+P;\8-]9?M))&")
            Me.Invoke(New UiCallback(AddressOf SetBackupRunning), "")
            BackupCounter += 1
            Exit Sub
        End Try

        '-------------------------------------------------

        Dim checkFolderExsits As String = String.Empty

        'Laufwerke / Geräte lesen
        Dim X_Groesse As Long

        Dim sqlLaufwerke As String = "SELECT * FROM " & "laufwerksauswahl_backup"
        webconn2.Open()
        fullcommand = New SqlCeCommand(sqlLaufwerke, webconn2)
        fullread = fullcommand.ExecuteReader
        Do While fullread.Read

            ' A null bucname keeps the previous row's root path, so that root is scanned again.
            If Not IsDBNull(fullread.Item(CStr("bucname"))) Then
                laufwerksbuchstabe = fullread.Item(CStr("bucname"))

            End If

            Me.Invoke(New UiCallback(AddressOf ClearOwnFiles), "")
            ' The file count sets the progress maximum; if the search fails the maximum stays 0
            ' for this root.
            X_Groesse = 0
            Try
                X_Groesse +=
                    My.Computer.FileSystem.GetFiles(
                        laufwerksbuchstabe, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories,
                        "*.*").Count

            Catch ex As Exception

            End Try


            Me.Invoke(New UiCallback(AddressOf SetProgressMaximum), X_Groesse.ToString)

            Try
            ' The whole list is built through AddOwnFile on the UI thread before any upload
            ' starts, and the loop below then reads the list box items by index.
            For Each datei As String In My.Computer.FileSystem.GetFiles(
                laufwerksbuchstabe, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories,
                "*.*")

                Me.Invoke(New UiCallback(AddressOf AddOwnFile), datei)

            Next
            Catch ex As Exception
            End Try


            For l As Integer = 0 To _ownListBox.Items.Count - 1
                Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), _ownListBox.Items(l))
                laufwerkopfad = _ownListBox.Items(l).ToString
                ' Both work paths keep only the file name, so files with the same name from
                ' different folders share these paths in turn; each file's copies are deleted
                ' before the next one is handled.
                dateiname1 = programmpfad & "VSS\" & System.IO.Path.GetFileName(laufwerkopfad)
                Dim dateiname3 As String = programmpfad & "temp\" & System.IO.Path.GetFileName(laufwerkopfad)

                If Not System.IO.Directory.Exists(programmpfad & "VSS\") Then
                    System.IO.Directory.CreateDirectory(programmpfad & "VSS\")
                End If


                If Not System.IO.Directory.Exists(programmpfad & "temp\") Then
                    System.IO.Directory.CreateDirectory(programmpfad & "temp\")
                End If

                'Ist die Datei nicht im Gebrauch?
                If PathAccessible(laufwerkopfad) = True Then

                    'Zippwahlt?
                    If zip1 = True Then

                        Using zip As ZipFile = New ZipFile
                            ' Zips the original into VSS\<name>.zip and points both the source and
                            ' output paths at that archive, so the encryption step and the upload
                            ' use the zip.
                            zip.AddFile(laufwerkopfad)
                            zip.Save(dateiname1 & ".zip")
                        End Using
                        laufwerkopfad = dateiname1 & ".zip"
                        dateiname1 += ".zip"
                    End If
                    System.Windows.Forms.Application.DoEvents()

                    'Verschlüsseln?

                    If verschluesseln = True Then

                        Dim myFile As New FileEncryptor()

                        ' Each of the four flags that is set triggers its own EncryptFile call
                        ' from the current source to dateiname1, in the order Aes256, Rijndael,
                        ' Serpent, Twofish, with the password from the settings table.
                        If fulldaily = True Then myFile.EncryptFile(laufwerkopfad, dateiname1, zuiptokey, FileEncryptor.EncryptionMode.Aes256, 4096)
                        If mo = True Then myFile.EncryptFile(laufwerkopfad, dateiname1, zuiptokey, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        If die = True Then myFile.EncryptFile(laufwerkopfad, dateiname1, zuiptokey, FileEncryptor.EncryptionMode.Serpent, 4096)
                        If mi = True Then myFile.EncryptFile(laufwerkopfad, dateiname1, zuiptokey, FileEncryptor.EncryptionMode.Twofish, 4096)
                        System.Windows.Forms.Application.DoEvents()
                    Else

                        ' Without encryption a zipped file is renamed to carry ".cfgbackup", for
                        ' example VSS\a.txt.zip becomes VSS\a.txt.zip.cfgbackup; an unzipped file
                        ' is uploaded straight from its original place.
                        If zip1 = True Then
                            Try
                                Rename(laufwerkopfad, laufwerkopfad & (".cfgbackup"))
                                dateiname1 = laufwerkopfad & (".cfgbackup")
                            Catch ex As Exception

                            End Try

                        Else
                            dateiname1 = laufwerkopfad
                        End If

                    End If


                Else
                    ' The file could not be accessed, so it is copied through the shadow path; a
                    ' short pause comes first, and while ReadCounter reports 1 the run waits in
                    ' steps of about three seconds.
                    Thread.Sleep(509)
                    'Prozess prüfen
                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Dateifreigabeproblem  - Backup wird pausiert")
                        Do While ReadCounter() = 1
                            Thread.Sleep(2971)

                        Loop

                    End If

                    LogToDatabase("])/,P/aP[.aP,.aP;\8+P;\8-]9?M))&")

                    '*******************************
                    ' VSS 
                    Invoke(New MethodInvoker(Sub() Me._versionLabel.ForeColor = Color.Blue))
                    Dim dcspfad As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If dcspfad.EndsWith("\") = False Then dcspfad = dcspfad & "\"
                    Dim skriptpfad As String = dcspfad & "vss_shadow_path.vbs"
                    Dim skript As StreamWriter = New StreamWriter(skriptpfad, False)
                    ' The request file holds exactly two lines, the source path first and the temp
                    ' destination second.
                    skript.WriteLine(laufwerkopfad)
                    skript.WriteLine(dateiname3)
                    skript.Close()

                    skriptpfad = dcspfad & "vss_status.txt"

                    Dim gLine2 As String = String.Empty
                    Dim obtenido As String
                    Dim Split2 As String()

                    Try
                        ' This loop has no timeout. It rereads the status file once a second and
                        ' compares only its first line, so it waits until that line is exactly
                        ' "Feddisch". A file that can't be read yet, for example a missing one,
                        ' counts as not finished.
                        Do While gLine2 <> "Feddisch"
                            Try
                                Dim objReader2 = New System.IO.StreamReader(skriptpfad)
                                obtenido = objReader2.ReadToEnd
                                Split2 = Split(obtenido, vbCrLf)
                                gLine2 = Split2(0)
                                objReader2.Close()
                            Catch
                            End Try
                            System.Windows.Forms.Application.DoEvents()
                            Thread.Sleep(1000)

                        Loop
                    Catch ex As Exception
                        MsgBox(ex.Message)


                    End Try
                    System.Windows.Forms.Application.DoEvents()

                    ' Empties the status file after the wait, so the next locked file waits for its
                    ' own copy to report "Feddisch".
                    skript = New StreamWriter(skriptpfad, False)
                    skript.WriteLine("")
                    skript.Close()

                    'ENDE
                    Invoke(New MethodInvoker(Sub() Me._versionLabel.ForeColor = Color.Black))
                    LogToDatabase(0)
                    System.Windows.Forms.Application.DoEvents()
                    'Falls zip, nun fertige VSS mit Zip verpacken und temp Datei löschen
                    If zip1 = True Then
                        Using zip As ZipFile = New ZipFile
                            ' The entry in the archive gets the full original path as its name
                            ' instead of the temp file's name, and the unzipped temp copy is
                            ' deleted afterwards.
                            zip.AddFile(dateiname3).FileName = _ownListBox.Items(l).ToString
                            zip.Save(dateiname3 & ".zip")
                        End Using
                        Try
                            System.IO.File.Delete(dateiname3)
                        Catch ex As Exception
                        End Try

                        'VSS für Server asl Zip
                        dateiname1 += ".zip"
                        dateiname3 += ".zip"
                        System.Windows.Forms.Application.DoEvents()
                    End If


                    'Verschlüsseln?

                    If verschluesseln = True Then

                        Dim myFile As New FileEncryptor()

                        If fulldaily = True Then myFile.EncryptFile(dateiname3, dateiname1, zuiptokey, FileEncryptor.EncryptionMode.Aes256, 4096)
                        If mo = True Then myFile.EncryptFile(dateiname3, dateiname1, zuiptokey, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        If die = True Then myFile.EncryptFile(dateiname3, dateiname1, zuiptokey, FileEncryptor.EncryptionMode.Serpent, 4096)
                        If mi = True Then myFile.EncryptFile(dateiname3, dateiname1, zuiptokey, FileEncryptor.EncryptionMode.Twofish, 4096)
                        System.Windows.Forms.Application.DoEvents()
                    Else
                        dateiname1 = dateiname3
                    End If
                End If

                ' The original full path, which sets both the remote folder and the log text,
                ' whatever local copy is actually uploaded.
                BName = _ownListBox.Items(l).ToString
                Try
                    Me.Invoke(New UiCallback(AddressOf SetProgressValue), l.ToString)
                Catch

                End Try

                ' Cancel is checked once per file, after its local copy is prepared and before
                ' upload; the prepared copies are deleted and the connection is closed before
                ' returning.
                If Me._worker11.CancellationPending Then
                    Me.Invoke(New UiCallback(AddressOf SetProgressValue), "")
                    Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "")


                    Me.Invoke(New UiCallback(AddressOf SetStatusText), "])/,P/aP[.aP,.aP;\8+P;\8-]9?M))&")

                    BackupCounter += 1

                    Try
                        System.IO.File.Delete(dateiname3)
                    Catch
                    End Try

                    Try
                        ' The output is deleted only when zip or encryption produced it, because
                        ' otherwise dateiname1 can be the user's original file.
                        If verschluesseln = True Or zip1 = True Then System.IO.File.Delete(dateiname1)
                    Catch
                    End Try

                    storageService.Close()

                    Exit Sub
                End If


                ' Drops the drive prefix, so "C:\dir\file.txt" gives "dir/file.txt"; this is used
                ' only for entries that are folders.
                ziel = BName.Remove(0, 3)
                ziel = ziel.Replace("\"c, "/"c)

                System.Windows.Forms.Application.DoEvents()

                Try
                    System.Windows.Forms.Application.DoEvents()

                    'Dateien und Ordner anlegen
                    If My.Computer.FileSystem.FileExists(Me._ownListBox.Items(l)) = True Then


                        Try
                            ' The parent folder with its drive removed: "C:\dir\sub\file.txt"
                            ' gives "C:\dir\sub", then "C:/dir/sub", then "/dir/sub"; a file at
                            ' the drive root gives an empty string.
                            pathinclude = BName.Remove(BName.LastIndexOf("\"))
                            pathinclude = pathinclude.Replace("\"c, "/"c)
                            pathinclude = pathinclude.Remove(0, 2)


                            Try
                                If checkFolderExsits <> pathinclude Then
                                    ' A failed CreateFolder, for example for a folder that already
                                    ' exists, is ignored and the upload is still tried.
                                    storageService.CreateFolder("/" & aktuellerTag & pathinclude)
                                End If
                            Catch ex As Exception

                            End Try


                            ' The local copy keeps its own file name in the target folder, so the
                            ' ".zip" or ".cfgbackup" suffix appears on the server.
                            storageService.UploadFile(dateiname1, "/" & aktuellerTag & pathinclude)
                            checkFolderExsits = pathinclude

                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Datei erfolgreich hochgeladen: " & BName)


                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Probleme beim Upload")


                        End Try


                    End If


                    If My.Computer.FileSystem.DirectoryExists(Me._ownListBox.Items(l)) Then

                        Try


                            ziel = ziel.Replace("\"c, "/"c)
                            storageService.CreateFolder("/" & aktuellerTag & "/" & ziel)
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), "/" & ziel & " erfolgreich angelegt")


                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Probleme beim Anlegen")

                        End Try


                    End If
                Catch asx As Exception
                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Uploadproblem Internet " & asx.Message)


                End Try


                ' Removes this file's local copies before the next file; a missing file or a file
                ' still in use only leaves the copy behind.
                If verschluesseln = True Then
                    Try
                        System.IO.File.Delete(dateiname1)
                    Catch
                    End Try
                End If

                Try
                    System.IO.File.Delete(dateiname3)
                Catch

                End Try

                If zip1 = True Then
                    Try
                        ' With zip on, dateiname1 always names an archive or its renamed copy,
                        ' never the original, so deleting it is limited to the run's own output.
                        System.IO.File.Delete(dateiname1)

                    Catch
                    End Try

                End If
            Next
        Loop
        webconn2.Close()

        Dim unterordnerliste As String = String.Empty
        unterordnerliste = laufwerksbuchstabe.Remove(0, laufwerksbuchstabe.IndexOf("\") + 1)

        '*****************************
        'Abschluss des Backups
        Me.Invoke(New UiCallback(AddressOf SetProgressValue), "")
        Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "")

        Me.Invoke(New UiCallback(AddressOf SetStatusText), "])/,P/aP[.aP,.aP;\8+P;\8-]9?M))&")

        storageService.Close()
        Me.Invoke(New UiCallback(AddressOf SetBackupRunning), "")
        BackupCounter += 1

        Dim sno As Boolean = False
        Dim msg As Boolean = False


        Dim carstring As String = String.Empty
        Dim meinstring As String = String.Empty
        Dim nurgeht As String = String.Empty
        Dim mysql As String = String.Empty
        Try
            ' A table of notification settings: two flags and the texts they send; with several
            ' rows the last non-null values win, and a read error is shown in a message box and
            ' leaves both flags off.
            webconn.Open()
            sql = "SELECT * FROM " & "uere"
            comm = New SqlCeCommand(sql, webconn)
            comm.ExecuteNonQuery()
            fullread = comm.ExecuteReader
            Do While fullread.Read
                If Not IsDBNull(fullread.Item("sno")) Then sno = fullread.Item("sno")
                If Not IsDBNull(fullread.Item("msg")) Then msg = fullread.Item("msg")
                If Not IsDBNull(fullread.Item("car")) Then carstring = fullread.Item("car")
                If Not IsDBNull(fullread.Item("mein")) Then meinstring = fullread.Item("mein")
                If Not IsDBNull(fullread.Item("nurgeht")) Then nurgeht = fullread.Item("nurgeht")
                If Not IsDBNull(fullread.Item("mysql")) Then mysql = fullread.Item("mysql")

            Loop
            fullread.Close()
            webconn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

        If sno Then
            ' When the first flag is set, the stored text is sent as a GET request and the reply
            ' string is not used further.
            Dim client1 As New WebClient()
            ' The stored text goes into the query string URL-encoded, as do the mail parameters below.
            Dim antwort1 As String = client1.DownloadString("https://backup.example/notify.php?text=" & Uri.EscapeDataString(carstring))
        End If

        If msg Then
            Dim client2 As New WebClient()
            ' When the second flag is set, recipient, subject and body from the table go out in a
            ' single GET request.
            Dim antwort2 As String = client2.DownloadString("https://backup.example/mail.php?an=" & Uri.EscapeDataString(meinstring) & "&betreff=" & Uri.EscapeDataString(nurgeht) & "&text=" & Uri.EscapeDataString(mysql))
        End If

    End Sub


End Class
