Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Net
Imports System.Threading
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports Ionic.Zip

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Backup ausführen"

    ''' <summary>
    ''' Runs on the thread of the _worker6 BackgroundWorker. It reads settings from the local SQL CE
    ''' database and opens a WebDAV storage. For every row of a path table it walks all entries of
    ''' lsv_exclude, optionally zips and encrypts a temporary copy of each entry, uploads it and
    ''' deletes the copies. At the end it may send up to two HTTP requests. Every change to the form
    ''' goes through Invoke with a UiCallback or MethodInvoker, because the controls belong to the
    ''' UI thread.
    ''' </summary>
    Private Sub RunBackup10(sender As Object, e As DoWorkEventArgs) Handles _worker6.DoWork
        ' With _tonlineCheckBox unchecked the job does no work. Only when a cancel is already
        ' pending does it reset the list selection, labels and running state and count itself in
        ' BackupCounter. Otherwise it returns without touching BackupCounter.
        If _tonlineCheckBox.Checked = False Then
            If _worker6.CancellationPending Then
                Invoke(New UiCallback(AddressOf SelectListEntry), StringResolver.ResolveString(-896950122))
                Invoke(New UiCallback(AddressOf ShowCurrentItem), StringResolver.ResolveString(-896949438))
                Invoke(New UiCallback(AddressOf ShowProgressInfo), StringResolver.ResolveString(-896957505))
                Invoke(New UiCallback(AddressOf SetRunningState), StringResolver.ResolveString(-896950122))
                BackupCounter = BackupCounter + 1
            End If
            Exit Sub
        End If

        ' Marks the job as running and clears the display before any database or network work. The
        ' abort paths below undo this with the same group of callbacks.
        Invoke(New UiCallback(AddressOf SetRunningState), StringResolver.ResolveString(-896936294))
        Invoke(New UiCallback(AddressOf SelectListEntry), StringResolver.ResolveString(-896950122))
        Invoke(New UiCallback(AddressOf ResetDisplay), StringResolver.ResolveString(-896950122))
        Invoke(New UiCallback(AddressOf ShowProgressInfo), StringResolver.ResolveString(-896957597))
        ' Both connections use the same connection string, built from datenbankpfad between a
        ' resolved prefix and suffix. sqlconn serves the short settings reads. sqlconn_2 stays
        ' open through the whole path-table loop, because that loop's reader is consumed row by
        ' row while files are processed.
        Dim sqlconn As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Dim sqlconn_2 As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Dim sql_kommando As String
        Dim sql_kommando_Datenbank_Table As String
        Dim sqlk As SqlCeCommand
        Dim sqlk_2 As SqlCeCommand
        Dim datareader As SqlCeDataReader
        Dim server_pfad As String = String.Empty
        Dim Relativer_pfad As String = String.Empty
        Dim Ordner_Pfad As String = String.Empty
        Dim checkbox_rijndael As Boolean = False
        Dim checkbox_tripledes As Boolean = False
        Dim checkbox_rc4 As Boolean = False
        Dim checkbox_des As Boolean = False
        Dim PW As String = String.Empty
        Dim cloud_passwort As String = String.Empty
        Dim cloud_benutzer As String = String.Empty
        Dim checkbox_verschluesselung As Boolean = False
        Dim import_Datei As String = String.Empty
        Dim export_datei As String = String.Empty
        Dim export_Ordner As String
        ' programmpfad is the folder of the running assembly. It is the base for both temporary
        ' export folders created inside the loop.
        Dim programmpfad As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        ' Appends the same resolved suffix that is later added to daten_verzeichnis and searched
        ' with LastIndexOf in list entries, so plain concatenation with a folder name yields one
        ' joined path.
        If Not programmpfad.EndsWith(StringResolver.ResolveString(-896954364)) Then
            programmpfad = programmpfad & StringResolver.ResolveString(-896954364)
        End If
        Dim absolute_pfad As String = String.Empty
        Application.DoEvents()
        Dim checkbox_Status_Zip As Boolean = False
        Try
            ' Loads the encryption and zip settings. A NULL column leaves its default of False or
            ' empty. If the query returns several rows, the last non-NULL value of each column
            ' wins.
            sql_kommando = StringResolver.ResolveString(-896955460)
            sqlconn.Open()
            ''Initialisieren des Command objektes
            sqlk = New SqlCeCommand(sql_kommando, sqlconn)
            ''wir führen die SQL anweisung aus
            sqlk.ExecuteNonQuery()
            datareader = sqlk.ExecuteReader

            ' PW is read from the same column name that the cloud query below uses for
            ' cloud_passwort, but from a different statement.
            Do While datareader.Read = True
                If IsDBNull(datareader(StringResolver.ResolveString(-896928681))) = False Then
                    checkbox_verschluesselung = CBool(datareader(StringResolver.ResolveString(-896928681)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896927987))) = False Then
                    PW = CStr(datareader(StringResolver.ResolveString(-896927987)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896927950))) = False Then
                    checkbox_rijndael = CBool(datareader(StringResolver.ResolveString(-896927950)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896927964))) = False Then
                    checkbox_tripledes = CBool(datareader(StringResolver.ResolveString(-896927964)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896928537))) = False Then
                    checkbox_rc4 = CBool(datareader(StringResolver.ResolveString(-896928537)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896927954))) = False Then
                    checkbox_des = CBool(datareader(StringResolver.ResolveString(-896927954)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896927920))) = False Then
                    checkbox_Status_Zip = CBool(datareader(StringResolver.ResolveString(-896927920)))
                End If
            Loop
            datareader.Close()
            sqlconn.Close()
        Catch ex As Exception
            ' Without its settings the job can't tell whether to encrypt, so it stops as at a failed login.
            sqlconn.Close()
            Invoke(New UiCallback(AddressOf ShowStatus), ex.Message)
            Invoke(New UiCallback(AddressOf SelectListEntry), StringResolver.ResolveString(-896950122))
            Invoke(New UiCallback(AddressOf ShowCurrentItem), StringResolver.ResolveString(-896949438))
            Invoke(New UiCallback(AddressOf ShowProgressInfo), StringResolver.ResolveString(-896957505))
            Invoke(New UiCallback(AddressOf SetRunningState), StringResolver.ResolveString(-896950122))
            BackupCounter = BackupCounter + 1
            Exit Sub
        End Try

        Try
            ' Loads the cloud user and password. Any failure here is swallowed, leaving both
            ' empty, and the job goes on to the storage login with those values.
            sql_kommando = StringResolver.ResolveString(-896954643)
            sqlconn.Open()
            ''Initialisieren des Command objektes
            sqlk = New SqlCeCommand(sql_kommando, sqlconn)
            ''wir führen die SQL anweisung aus
            sqlk.ExecuteNonQuery()
            datareader = sqlk.ExecuteReader

            Do While datareader.Read = True
                If IsDBNull(datareader(StringResolver.ResolveString(-896927987))) = False Then
                    cloud_passwort = CStr(datareader(StringResolver.ResolveString(-896927987)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896935130))) = False Then
                    cloud_benutzer = CStr(datareader(StringResolver.ResolveString(-896935130)))
                End If
            Loop
            datareader.Close()
            sqlconn.Close()
        Catch ex As Exception
        End Try

        'Hier wird der Name für den Zielordner erstellt!
        Dim pfad_wert_datenbank_kopie As String
        ' Builds the time-stamped target folder name from CStr(Now), so its format follows the
        ' current culture. Colons and slashes become dots and spaces become dashes; for example, a
        ' time part 10:15:00 becomes 10.15.00. The name is prefixed with a resolved string.
        pfad_wert_datenbank_kopie = CStr(Now)
        pfad_wert_datenbank_kopie = pfad_wert_datenbank_kopie.Replace(":"c, "."c)
        pfad_wert_datenbank_kopie = pfad_wert_datenbank_kopie.Replace("/"c, "."c)
        pfad_wert_datenbank_kopie = StringResolver.ResolveString(-896958003) & pfad_wert_datenbank_kopie.Replace(" "c, "-"c)

        ' A flag from a further query decides whether the time-stamped folder is used. When the
        ' flag is False or missing, pfad_wert_datenbank_kopie is emptied, so uploads go straight
        ' under the resolved root path plus the server path.
        Dim Eigenschaft_Bool_Datenbank_Table As Boolean = False
        sqlconn_2.Open()
        sql_kommando = StringResolver.ResolveString(-896966554)
        sqlk = New SqlCeCommand(sql_kommando, sqlconn_2)
        sqlk.ExecuteNonQuery()
        datareader = sqlk.ExecuteReader
        Do While datareader.Read = True
            If IsDBNull(datareader(StringResolver.ResolveString(-896925837))) = False Then
                Eigenschaft_Bool_Datenbank_Table = CBool(datareader(StringResolver.ResolveString(-896925837)))
            End If
        Loop
        If Eigenschaft_Bool_Datenbank_Table = False Then
            pfad_wert_datenbank_kopie = String.Empty
        End If
        sqlconn_2.Close()

        ' The storage is a WebDAV endpoint at a resolved URL, opened through SharpBox with the
        ' user and password read above.
        Dim cloud_url As String = StringResolver.ResolveString(-896966212)
        Dim cloud_storage As New CloudStorage
        Dim credentials As New GenericNetworkCredentials
        credentials.UserName = cloud_benutzer
        credentials.Password = cloud_passwort
        Dim cloud_config As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(cloud_url))
        Try
            ' A failed login reports a resolved status text and finishes like the other aborts:
            ' the UI is reset and BackupCounter is incremented.
            cloud_storage.Open(cloud_config, credentials)
        Catch ex As Exception
            Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896966195))
            Invoke(New UiCallback(AddressOf SelectListEntry), StringResolver.ResolveString(-896950122))
            Invoke(New UiCallback(AddressOf ShowCurrentItem), StringResolver.ResolveString(-896949438))
            Invoke(New UiCallback(AddressOf ShowProgressInfo), StringResolver.ResolveString(-896957505))
            Invoke(New UiCallback(AddressOf SetRunningState), StringResolver.ResolveString(-896950122))
            BackupCounter = BackupCounter + 1
            Exit Sub
        End Try

        ' Remembers the last server folder for which a file was uploaded, so that consecutive
        ' files in the same folder skip the CreateFolder call.
        Dim pfad_variable_In_Server As String = String.Empty
        ' The outer loop runs once per row of this table. Each row's absolute_pfad is used only to
        ' count and list files. The full lsv_exclude list is processed inside every row, so N rows
        ' process the list N times. A NULL path keeps the previous row's value.
        sql_kommando_Datenbank_Table = StringResolver.ResolveString(-896958316)
        sqlconn_2.Open()
        sqlk_2 = New SqlCeCommand(sql_kommando_Datenbank_Table, sqlconn_2)
        datareader = sqlk_2.ExecuteReader
        Dim anzahl_dateien As Long
        Do While datareader.Read = True
            If IsDBNull(datareader(StringResolver.ResolveString(-896933764))) = False Then
                absolute_pfad = CStr(datareader(StringResolver.ResolveString(-896933764)))
            End If
            ' Clears the display at the start of each row.
            Invoke(New UiCallback(AddressOf ResetDisplay), StringResolver.ResolveString(-896950122))

            'Hier wird die Anzahl aller Dateien in einer Variable gespeichert
            anzahl_dateien = 0
            Try
                anzahl_dateien = anzahl_dateien + My.Computer.FileSystem.GetFiles(
                absolute_pfad, FileIO.SearchOption.SearchAllSubDirectories, StringResolver.ResolveString(-896958327)).Count
            Catch ex_vonassemblyversion As Exception

            End Try

            Invoke(New UiCallback(AddressOf DisplayFileCount), anzahl_dateien.ToString)
            Try
            ' Enumerates the same files a second time only to show each name. Errors end the
            ' listing silently.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(absolute_pfad,
                                                         FileIO.SearchOption.
                                                         SearchAllSubDirectories, StringResolver.ResolveString(-896958327))
                Invoke(New UiCallback(AddressOf ShowCurrentFile), foundFile)
            Next
            Catch ex As Exception
            End Try

            ' For each list entry, two temporary paths are built under programmpfad from the
            ' entry's bare file name, one in each of two resolved subfolders. Two entries with the
            ' same file name in different folders therefore share the same temporary paths.
            For zaehler As Integer = 0 To lsv_exclude.Items.Count - 1

                Invoke(New UiCallback(AddressOf ShowCurrentItem), New Object() {lsv_exclude.Items(zaehler)})
                import_Datei = lsv_exclude.Items(zaehler).ToString
                export_datei = programmpfad & StringResolver.ResolveString(-896966347) & Path.GetFileName(import_Datei)
                export_Ordner = programmpfad & StringResolver.ResolveString(-896966361) & Path.GetFileName(import_Datei)
                'Hier werden die Verzeichnisse für die Administrativen Arbeiten erstellt!
                If Not Directory.Exists(programmpfad & StringResolver.ResolveString(-896966347)) Then
                    Directory.CreateDirectory(programmpfad &
                    StringResolver.ResolveString(-896966347))
                End If
                If Not Directory.Exists(programmpfad & StringResolver.ResolveString(-896966361)) Then
                    Directory.CreateDirectory(programmpfad &
                    StringResolver.ResolveString(-896966361))
                End If

                'Hier wird das Selected verzeichniss geprüft
                If PathAccessible(import_Datei) = True Then
                    ' Zip step for directly readable entries. The entry is zipped to export_datei
                    ' plus one resolved suffix (A). import_Datei then points at that zip, and
                    ' export_datei gets a second suffix (B). For an entry named a.txt, the zip is
                    ' dirA\a.txt+A and the later output is dirA\a.txt+B.
                    If checkbox_Status_Zip = True Then
                        ''Hier wird die Datei für die Sicherung vorbereitet!
                        Dim neue_Datei As New ZipFile
                        Try
                            neue_Datei.AddFile(import_Datei)
                            neue_Datei.Save(export_datei & StringResolver.ResolveString(-896958133))
                        Finally
                            ' Disposing in Finally releases the archive object whether or not
                            ' AddFile or Save throws.
                            CType(neue_Datei, IDisposable).Dispose()
                        End Try
                        import_Datei = export_datei & StringResolver.ResolveString(-896958133)
                        export_datei = export_datei & StringResolver.ResolveString(-896957476)
                    End If

                    Application.DoEvents()
                    'Hier werden die Dateien verschlüsselt!
                    If checkbox_verschluesselung = True Then
                        Dim op As New FileEncryptor
                        If checkbox_rijndael = True Then
                            op.DoEncryptFile(import_Datei, export_datei, PW, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If checkbox_tripledes Then
                            op.DoEncryptFile(import_Datei, export_datei, PW, FileEncryptor.EncryptionMode.TripleDES, 4096)
                        End If
                        If checkbox_rc4 Then
                            op.DoEncryptFile(import_Datei, export_datei, PW, FileEncryptor.EncryptionMode.RC4, 4096)
                        End If
                        If checkbox_des Then
                            op.DoEncryptFile(import_Datei, export_datei, PW, FileEncryptor.EncryptionMode.DES, 4096)
                        End If
                        Application.DoEvents()
                    ElseIf checkbox_Status_Zip Then
                        Try
                            Rename(import_Datei, import_Datei & StringResolver.ResolveString(-896958083))
                        Catch ex As Exception

                        End Try
                    Else
                        ' Neither zip nor encryption: the original file is uploaded as it is. For
                        ' that reason the cleanup below deletes export_datei only when a zip or
                        ' encryption flag is set.
                        export_datei = import_Datei
                    End If

                Else

                    ' Handshake for entries that cannot be read directly. After a short pause,
                    ' while ReadCounter returns 1, a status is shown and the code polls every 2971
                    ' ms. It then logs a resolved value and turns the progress label blue as a
                    ' visible waiting marker.
                    Thread.Sleep(509)
                    If ReadCounter() = 1 Then
                        Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896966318))
                        Do While ReadCounter() = 1
                            Thread.Sleep(2971)
                        Loop
                    End If
                    LogToDatabase(StringResolver.ResolveString(-896936294))
                    Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Color.Blue))
                    'Hier werden die Pfadinformationen in ein File Geschrieben!
                    Dim daten_verzeichnis As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not daten_verzeichnis.EndsWith(StringResolver.ResolveString(-896954364)) Then
                        daten_verzeichnis = daten_verzeichnis & StringResolver.ResolveString(-896954364)
                    End If
                    ' Writes a request file into CommonApplicationData. It has two lines: the
                    ' source entry and the export_Ordner path where the copy is expected.
                    Dim austausch_datei As String = daten_verzeichnis & StringResolver.ResolveString(-896966301)
                    Dim StreamW As New StreamWriter(austausch_datei, False)
                    StreamW.WriteLine(import_Datei)
                    StreamW.WriteLine(export_Ordner)
                    StreamW.Close()
                    ' Polls a second exchange file once a second until the first part of its
                    ' content, split on a resolved separator, equals a resolved string. Nothing in
                    ' this method writes that answer, so the wait lasts until the file is written
                    ' elsewhere. It has no time limit and does not check CancellationPending.
                    austausch_datei = daten_verzeichnis & StringResolver.ResolveString(-896967022)
                    Dim StringLine As String = String.Empty
                    Try
                        Do Until StringLine = StringResolver.ResolveString(-896957660)
                            ' Read errors, such as a missing or locked file, are swallowed and
                            ' retried on the next pass.
                            Try
                                Dim Reader As New StreamReader(austausch_datei)
                                Dim line_temp As String = Reader.ReadToEnd()
                                Dim alle_zeilen() As String = Split(line_temp, StringResolver.ResolveString(-896954200), -1, CompareMethod.Binary)
                                StringLine = alle_zeilen(0)
                                Reader.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            Thread.Sleep(1000)
                        Loop
                    Catch ex_vonassemblyversion As Exception
                        MsgBox(ex_vonassemblyversion.Message)
                    End Try

                    Application.DoEvents()
                    ' Replaces the answer that ended the wait with another resolved value. It then
                    ' logs 0 and turns the label back to black.
                    Dim Writer__temp As New StreamWriter(austausch_datei, False)
                    Writer__temp.WriteLine(StringResolver.ResolveString(-896957649))
                    Writer__temp.Close()
                    Invoke(New MethodInvoker(Sub() _progressInfoLabel.ForeColor = Color.Black))
                    LogToDatabase(CStr(0))
                    Application.DoEvents()
                    'Hier wird die Datei compresiert!
                    If checkbox_Status_Zip Then
                        Dim zip_neu As New ZipFile
                        Try
                            zip_neu.AddFile(export_Ordner).FileName = lsv_exclude.Items(zaehler).ToString
                            zip_neu.Save(export_Ordner & StringResolver.ResolveString(-896957476))
                        Finally
                            CType(zip_neu, IDisposable).Dispose()
                        End Try
                        Try
                            File.Delete(export_Ordner)
                        Catch ex_von_asseblyversion As Exception
                        End Try

                        ' Both paths get suffix B. Encryption then reads the zip at export_Ordner
                        ' and writes to export_datei in the other subfolder. Without encryption,
                        ' export_datei simply becomes export_Ordner.
                        export_datei = export_datei & StringResolver.ResolveString(-896957476)
                        export_Ordner = export_Ordner & StringResolver.ResolveString(-896957476)

                        Application.DoEvents()
                    End If
                    'Hier werden die Dateien verschlüsselt!
                    If checkbox_verschluesselung = True Then
                        Dim op As New FileEncryptor
                        If checkbox_rijndael = True Then
                            op.DoEncryptFile(export_Ordner, export_datei, PW, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If checkbox_tripledes Then
                            op.DoEncryptFile(export_Ordner, export_datei, PW, FileEncryptor.EncryptionMode.TripleDES, 4096)
                        End If
                        If checkbox_rc4 Then
                            op.DoEncryptFile(export_Ordner, export_datei, PW, FileEncryptor.EncryptionMode.RC4, 4096)
                        End If
                        If checkbox_des Then
                            op.DoEncryptFile(export_Ordner, export_datei, PW, FileEncryptor.EncryptionMode.DES, 4096)
                        End If
                        Application.DoEvents()
                    Else
                        export_datei = export_Ordner
                    End If

                End If

                ' Ordner_Pfad keeps the full entry text; the server paths below are derived from
                ' it. SelectListEntry receives the entry's index as text.
                Ordner_Pfad = lsv_exclude.Items(zaehler).ToString
                Try
                    Invoke(New UiCallback(AddressOf SelectListEntry), zaehler.ToString)
                Catch ex As Exception
                End Try

                ' A cancel is checked once per entry, after the copy is prepared and before the
                ' upload. The temporary files are deleted and the storage is closed before the job
                ' leaves. export_datei is deleted only under the zip or encryption flag, so an
                ' original file is kept.
                If _worker6.CancellationPending() Then
                    Invoke(New UiCallback(AddressOf SelectListEntry), StringResolver.ResolveString(-896950122))
                    Invoke(New UiCallback(AddressOf ShowCurrentItem), StringResolver.ResolveString(-896949438))
                    Invoke(New UiCallback(AddressOf ShowProgressInfo), StringResolver.ResolveString(-896957505))
                    BackupCounter = BackupCounter + 1
                    Try
                        File.Delete(export_Ordner)
                    Catch ex_vonassemblyversion As Exception

                    End Try
                    Try
                        If checkbox_verschluesselung = True Or checkbox_Status_Zip = True Then File.Delete(export_datei)
                    Catch ex___ As Exception

                    End Try
                    cloud_storage.Close()
                    Exit Sub
                End If
                ' Drops the first three characters and turns backslashes into slashes. For
                ' example, D:\data\docs becomes data/docs. An entry shorter than three characters
                ' makes Remove throw here, and there is no Try around this line.
                Relativer_pfad = Ordner_Pfad.Remove(0, 3)
                Relativer_pfad = Relativer_pfad.Replace("\"c, "/"c)
                Application.DoEvents()
                Try
                    Application.DoEvents()
                    ' File entries: server_pfad is the part before the last occurrence of the
                    ' resolved suffix, with slashes converted and the first two characters
                    ' removed. For example, a folder part D:\data becomes D:/data and then /data.
                    ' If the suffix is not found, Remove(-1) throws and the inner handler reports
                    ' it.
                    If My.Computer.FileSystem.FileExists(CStr(lsv_exclude.Items(zaehler))) Then
                        Try
                            server_pfad = Ordner_Pfad.Remove(Ordner_Pfad.LastIndexOf(StringResolver.ResolveString(-896954364)))
                            server_pfad = server_pfad.Replace("\"c, "/"c)
                            server_pfad = server_pfad.Remove(0, 2)

                            Try
                                ' CreateFolder is skipped when the server folder equals the
                                ' previous one. Its errors are ignored so that the upload is still
                                ' attempted.
                                If pfad_variable_In_Server <> server_pfad Then
                                    cloud_storage.CreateFolder(StringResolver.ResolveString(-896964746) & pfad_wert_datenbank_kopie & server_pfad)
                                End If
                            Catch ex As Exception

                            End Try
                            ' Uploads the prepared file into root, time-stamped folder and server
                            ' path. pfad_variable_In_Server is updated only after UploadFile
                            ' succeeds, so a failed upload makes the next file try CreateFolder
                            ' again.
                            cloud_storage.UploadFile(export_datei, StringResolver.ResolveString(-896964746) & pfad_wert_datenbank_kopie & server_pfad)
                            pfad_variable_In_Server = server_pfad
                            Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896967025) & Ordner_Pfad)
                        Catch ex_exxx As Exception
                            Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896966997))
                        End Try

                    End If

                    ' Directory entries only get their folder created on the server under a
                    ' resolved separator plus the relative path. The file upload above runs only
                    ' for file entries. An entry that is neither skips both.
                    If My.Computer.FileSystem.DirectoryExists(CStr(lsv_exclude.Items(zaehler))) Then
                        Try
                            Relativer_pfad = Relativer_pfad.Replace("\"c, "/"c)
                            cloud_storage.CreateFolder(StringResolver.ResolveString(-896964746) & pfad_wert_datenbank_kopie & StringResolver.ResolveString(-896958003) & Relativer_pfad)
                            Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896958003) & Relativer_pfad & StringResolver.ResolveString(-896961764))
                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896967106))
                        End Try

                    End If
                Catch Fehler As Exception
                    Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896966731) & Fehler.Message)
                End Try
                'Hier wird die Verschlüsselte Datei wieder gelöscht!
                If checkbox_verschluesselung = True Then
                    Try
                        File.Delete(export_datei)
                    Catch ex As Exception

                    End Try
                End If

                Try
                    File.Delete(export_Ordner)
                Catch ex As Exception

                End Try
                ' The zip flag also deletes export_datei. This covers the zipped output that the
                ' encryption flag alone would not remove.
                If checkbox_Status_Zip = True Then
                    Try
                        File.Delete(export_datei)
                    Catch ex__ As Exception

                    End Try
                End If

            Next

        Loop
        'Hier wird die Datenbankverbindung geschlossen!
        sqlconn_2.Close()
        ' Normal finish: the UI is reset, the storage is closed, the job is marked as not running
        ' and BackupCounter is incremented before the notification step.
        Invoke(New UiCallback(AddressOf SelectListEntry), StringResolver.ResolveString(-896950122))
        Invoke(New UiCallback(AddressOf ShowCurrentItem), StringResolver.ResolveString(-896949438))
        Invoke(New UiCallback(AddressOf ShowProgressInfo), StringResolver.ResolveString(-896957505))
        cloud_storage.Close()
        Invoke(New UiCallback(AddressOf SetRunningState), StringResolver.ResolveString(-896950122))
        BackupCounter = BackupCounter + 1

        Dim checkbox_status_backup_Verwalung As Boolean = False
        Dim checkbox_status_zweite_meldung As Boolean = False
        Dim use_import_backup_verwaltung As String = String.Empty
        Dim pfad_import_backu_verwaltung As String = String.Empty
        Dim passwort_import_backup_verwaltung As String = String.Empty
        Dim eigenschaft_Wert_backupverwaltung As String = String.Empty

        ' Reads the notification settings through sqlconn, which is free again at this point. A
        ' failure is shown with a MsgBox from the worker thread, and both flags then stay False.
        Try
            sqlconn.Open()
            sql_kommando = StringResolver.ResolveString(-896958446)
            ''Initialisieren des Command objektes
            sqlk = New SqlCeCommand(sql_kommando, sqlconn)
            ''wir führen die SQL anweisung aus
            sqlk.ExecuteNonQuery()
            datareader = sqlk.ExecuteReader

            Do While datareader.Read = True
                If IsDBNull(datareader(StringResolver.ResolveString(-896932581))) = False Then
                    checkbox_status_backup_Verwalung = CBool(datareader(StringResolver.ResolveString(-896932581)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896932552))) = False Then
                    checkbox_status_zweite_meldung = CBool(datareader(StringResolver.ResolveString(-896932552)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896932593))) = False Then
                    use_import_backup_verwaltung = CStr(datareader(StringResolver.ResolveString(-896932593)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896932574))) = False Then
                    pfad_import_backu_verwaltung = CStr(datareader(StringResolver.ResolveString(-896932574)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896932526))) = False Then
                    passwort_import_backup_verwaltung = CStr(datareader(StringResolver.ResolveString(-896932526)))
                End If
                If IsDBNull(datareader(StringResolver.ResolveString(-896932532))) = False Then
                    eigenschaft_Wert_backupverwaltung = CStr(datareader(StringResolver.ResolveString(-896932532)))
                End If
            Loop
            datareader.Close()
            sqlconn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Sends a GET request to a resolved URL with one value appended. Uri.EscapeDataString
        ' keeps characters such as & or spaces in the value from breaking the query string. The
        ' response is not used.
        If checkbox_status_backup_Verwalung = True Then
            Dim NC As New WebClient
            Dim result As String = NC.DownloadString(StringResolver.ResolveString(-896958429) & Uri.EscapeDataString(use_import_backup_verwaltung))
        End If
        ' The second request appends three escaped values after resolved parameter strings.
        ' Exceptions from DownloadString are not caught here; they leave DoWork after
        ' BackupCounter has already been incremented.
        If checkbox_status_zweite_meldung = True Then
            Dim NC_2 As New WebClient
            Dim result_2 As String = NC_2.DownloadString(StringResolver.ResolveString(-896958361) & Uri.EscapeDataString(pfad_import_backu_verwaltung) &
                StringResolver.ResolveString(-896958043) & Uri.EscapeDataString(passwort_import_backup_verwaltung) &
                StringResolver.ResolveString(-896957999) & Uri.EscapeDataString(eigenschaft_Wert_backupverwaltung))
        End If
    End Sub

#End Region
End Class
