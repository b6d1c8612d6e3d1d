Imports System.IO
Imports System.Net
Imports System.Data.SqlServerCe
Imports Ionic.Zip

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Runs as the DoWork handler of a BackgroundWorker, so it executes off the UI thread and every
    ''' control update goes through Invoke. It first loads the compression and encryption switches,
    ''' the credentials, the active profile and its WebDAV target from the local SQL CE database. It
    ''' then walks the source-folder rows, stages each file (optionally zipped and encrypted) and
    ''' uploads it. At the end it may call notification URLs.
    ''' </summary>
    Private Sub RunBackup22(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _backup2Various2Worker.DoWork

        ' Status text is marshalled with Invoke because touching the form's controls directly from
        ' the worker thread would raise a cross-thread exception.
        Me.Invoke(New UiCallback(AddressOf status_anzeigen), "Sicherungslauf wird vorbereitet")

        Dim verbindung As New SqlCeConnection("Data Source=" & datenbankpfad & "; Persist Security Info=False")
        ' A second connection to the same database file is used for the queries whose readers stay
        ' open across the main upload loop, from its Open before the reader to the Close after the
        ' loop.
        Dim verbindung2 As New SqlCeConnection("Data Source=" & datenbankpfad & "; Persist Security Info=False")
        Dim ftp_server_a As String = String.Empty
        Dim ziel_ordner_a As String = String.Empty
        Dim strFile As String = String.Empty
        Dim strFolder As String = String.Empty
        Dim quell_datei_3 As String = String.Empty
        Dim ftp_server_s As String = String.Empty

        Dim zverschlüsseln As Boolean = False
        Dim des_verschlüsseln As Boolean = False
        Dim rc2_verschlüsseln As Boolean = False
        Dim tripledes_verschlüsseln As Boolean = False

        Dim verschlüsselungscode As String = String.Empty
        Dim passwort_a As String = String.Empty
        Dim login_name_az As String = String.Empty

        Dim verschlüsseln As Boolean = False

        Dim quell_datei_2 As String = String.Empty
        Dim strFilePath As String = String.Empty

        ' The working folder is the directory of the executing assembly, and a trailing backslash
        ' is forced onto it so that later concatenations form valid paths. Windows path APIs
        ' tolerate the doubled backslash produced by appending "\Vorbereitung\".
        Dim arbeitsverzeichnis As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        If Not arbeitsverzeichnis.EndsWith("\") Then
            arbeitsverzeichnis = arbeitsverzeichnis & "\"
        End If
        Dim strtempOrdnerPfad As String = arbeitsverzeichnis & "Temp_"

        Dim ziel_ordner_az As String = String.Empty

        Application.DoEvents()

        Dim komprimieren_packen As Boolean = False

        Dim abfragebefehl As String

        ' Each column is copied only when it is not DBNull, so missing values keep their defaults
        ' of False or empty. If the query returns several rows, the last row wins.
        Try
            abfragebefehl = StringTable.ResolveString(-896957758)
            verbindung.Open()
            Dim dickeweltneu88 As New SqlCeCommand(abfragebefehl, verbindung)
            dickeweltneu88.ExecuteNonQuery()
            Dim commi2 As SqlCeDataReader
            commi2 = dickeweltneu88.ExecuteReader()
            While commi2.Read()

                If Not IsDBNull(commi2(StringTable.ResolveString(-896928418))) Then
                    ' This is the master switch. The four algorithm flags below only take effect
                    ' when it is True, and each of them is applied independently.
                    verschlüsseln = CType(commi2(StringTable.ResolveString(-896928418)), Boolean)
                End If

                If Not IsDBNull(commi2(StringTable.ResolveString(-896927987))) Then
                    verschlüsselungscode = CType(commi2(StringTable.ResolveString(-896927987)), String)
                End If

                If Not IsDBNull(commi2(StringTable.ResolveString(-896927950))) Then
                    zverschlüsseln = CType(commi2(StringTable.ResolveString(-896927950)), Boolean)
                End If

                If Not IsDBNull(commi2(StringTable.ResolveString(-896927964))) Then
                    des_verschlüsseln = CType(commi2(StringTable.ResolveString(-896927964)), Boolean)
                End If

                If Not IsDBNull(commi2(StringTable.ResolveString(-896928537))) Then
                    rc2_verschlüsseln = CType(commi2(StringTable.ResolveString(-896928537)), Boolean)
                End If

                If Not IsDBNull(commi2(StringTable.ResolveString(-896927954))) Then
                    tripledes_verschlüsseln = CType(commi2(StringTable.ResolveString(-896927954)), Boolean)
                End If

                If Not IsDBNull(commi2(StringTable.ResolveString(-896927920))) Then
                    komprimieren_packen = CType(commi2(StringTable.ResolveString(-896927920)), Boolean)
                End If

            End While

            commi2.Close()
            verbindung.Close()

        Catch ex As Exception
            ' Settings that can't be read stop the job before it uploads anything.
            verbindung.Close()
            ' The exception text goes to the log list, the status is reset, and the handler
            ' returns before any remote connection is opened.
            Me.Invoke(New UiCallback(AddressOf file_anhaengen), ex.Message)
            Me.Invoke(New UiCallback(AddressOf status_anzeigen), StringTable.ResolveString(-896950122))
            Exit Sub
        End Try

        Dim aktives_profil_nummer As String = String.Empty

        ' Failures in this block are swallowed. Password, login and profile then keep their
        ' initial values, and the job carries on with them.
        Try
            abfragebefehl = "SELECT * FROM einstellungen"
            verbindung.Open()
            Dim dickeweltneuli As New SqlCeCommand(abfragebefehl, verbindung)
            dickeweltneuli.ExecuteNonQuery()
            Dim commi As SqlCeDataReader
            commi = dickeweltneuli.ExecuteReader()
            While commi.Read()

                ' The column name resolved here is the same one used for the encryption code
                ' above, but this read takes it from the einstellungen table and uses it as the
                ' WebDAV password.
                If Not IsDBNull(commi(StringTable.ResolveString(-896927987))) Then
                    passwort_a = CType(commi(StringTable.ResolveString(-896927987)), String)
                End If
                If Not IsDBNull(commi(StringTable.ResolveString(-896935130))) Then
                    login_name_az = CType(commi(StringTable.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(commi(StringTable.ResolveString(-896928010))) Then
                    aktives_profil_nummer = CType(commi(StringTable.ResolveString(-896928010)), String)
                End If

            End While

            commi.Close()
            verbindung.Close()

        Catch ex As Exception

        End Try

        Dim ausgewähltes_backupziel As String = String.Empty

        Try
            ' The profile number is bound as a parameter rather than concatenated. If no row
            ' matches, the backup target stays empty, New Uri fails in the login block below, and
            ' the job aborts there.
            abfragebefehl = "SELECT * FROM zugangsdaten WHERE profil_name_8= @profil"
            verbindung.Open()
            Dim dickeweltneuhg As New SqlCeCommand(abfragebefehl, verbindung)
            dickeweltneuhg.Parameters.AddWithValue("@profil", aktives_profil_nummer)
            dickeweltneuhg.ExecuteNonQuery()
            Dim commi As SqlCeDataReader
            commi = dickeweltneuhg.ExecuteReader()
            While commi.Read()

                If Not IsDBNull(commi(StringTable.ResolveString(-896928024))) Then
                    ausgewähltes_backupziel = CType(commi(StringTable.ResolveString(-896928024)), String)
                End If

            End While
            commi.Close()
            verbindung.Close()

        Catch ex As Exception

        End Try

        Dim tag_mit_uhrzeit As String

        ' Now is converted to text using the current culture. Colons become dots and spaces become
        ' hyphens so the text can be used as a folder name. For example, a time part "14:05:09"
        ' becomes "14.05.09", and the gap between the date and the time becomes "-".
        tag_mit_uhrzeit = CType(Now(), String)
        tag_mit_uhrzeit = tag_mit_uhrzeit.Replace(":"c, "."c)
        tag_mit_uhrzeit = "\" & tag_mit_uhrzeit.Replace(" "c, "-"c)

        Dim läuft_bereits_auf_einem_geraet As Boolean = False

        ' This block sits outside any Try, so a database error here ends the DoWork handler with
        ' an exception. The BackgroundWorker then reports that exception as its error result.
        verbindung2.Open()

        abfragebefehl = StringTable.ResolveString(-896970334)
        Dim dickeweltneu As New SqlCeCommand(abfragebefehl, verbindung2)
        dickeweltneu.ExecuteNonQuery()
        Dim comm As SqlCeDataReader
        comm = dickeweltneu.ExecuteReader()
        While comm.Read()

            If Not IsDBNull(comm(StringTable.ResolveString(-896925837))) Then
                läuft_bereits_auf_einem_geraet = CType(comm(StringTable.ResolveString(-896925837)), Boolean)
            End If

        End While

        ' When the flag is False the timestamp is cleared, so uploads land directly under the
        ' remote root and each run targets the same remote paths. When it is True, each run gets
        ' its own timestamped folder.
        If läuft_bereits_auf_einem_geraet = False Then
            tag_mit_uhrzeit = String.Empty
        End If

        verbindung2.Close()

        Dim backup_uri As String = ausgewähltes_backupziel
        Dim client2 As New AppLimit.CloudComputing.SharpBox.CloudStorage()
        Dim credentials As New AppLimit.CloudComputing.SharpBox.StorageProvider.GenericNetworkCredentials

        credentials.UserName = login_name_az
        credentials.Password = passwort_a
        Dim config As AppLimit.CloudComputing.SharpBox.ICloudStorageConfiguration


        Try
            ' Both an unparsable URI and a failed WebDAV login end up in the Catch. The job is
            ' then aborted before any file is staged, and the failure is logged with the profile
            ' number.
            config = AppLimit.CloudComputing.SharpBox.CloudStorage.GetCloudConfigurationEasy(AppLimit.CloudComputing.SharpBox.nSupportedCloudConfigurations.WebDav, New Uri(backup_uri))
            client2.Open(config, credentials)
        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf file_anhaengen), aktives_profil_nummer & " | Fehler beim Anmeldevorgang auf das Backup-Ziel --> Vorgang wird abgebrochen!" & " [Veb]")
            Me.Invoke(New UiCallback(AddressOf status_anzeigen), StringTable.ResolveString(-896950122))
            Exit Sub
        End Try

        Dim ordner_zuvor As String = String.Empty

        Dim abfragebefehl2 As String = StringTable.ResolveString(-896964297)

        verbindung2.Open()

        Dim comm2 As New SqlCeCommand(abfragebefehl2, verbindung2)

        Dim commi5 As SqlCeDataReader

        commi5 = comm2.ExecuteReader()

        Dim coderfile As FileEncryptor

        ' Each row names one source folder. If the folder column is DBNull, the previous row's
        ' folder is reused.
        While commi5.Read

            If Not IsDBNull(commi5(StringTable.ResolveString(-896933764))) Then
                ziel_ordner_az = CType(commi5(StringTable.ResolveString(-896933764)), String)
            End If

            Me.Invoke(New UiCallback(AddressOf status_quellordner), StringTable.ResolveString(-896950122))
            ' The list box is cleared per source folder because it serves as the work queue for
            ' the loop that follows.
            Me.Invoke(New MethodInvoker(Sub() _backup2Various2ListBox.Items.Clear()))

            Dim group_id As Int64 = 0

            Try

                group_id += My.Computer.FileSystem.GetFiles(ziel_ordner_az, FileIO.SearchOption.SearchAllSubDirectories, New String() {"*.*"}).Count

            Catch exsg As Exception

            End Try

            Try
            ' Files are listed recursively and appended to the list box on the UI thread. If
            ' enumeration fails (for example, a missing folder or denied access), the error is
            ' swallowed and the list may be partial or empty. With an empty list, this row uploads
            ' nothing.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(ziel_ordner_az, FileIO.SearchOption.SearchAllSubDirectories, New String() {"*.*"})

                Me.Invoke(New UiCallback(AddressOf file_anhaengen_bearbeitung), foundFile)

            Next
            Catch ex As Exception
            End Try

            Dim i As Integer

            For i = 0 To Me._backup2Various2ListBox.Items.Count - 1

                quell_datei_2 = _backup2Various2ListBox.Items(i).ToString
                ' Staging paths use only the file name. Files with the same name in different
                ' subfolders therefore share staging paths, and the per-iteration cleanup at the
                ' bottom of the loop keeps them apart.
                strFilePath = arbeitsverzeichnis & "\Vorbereitung\" & System.IO.Path.GetFileName(quell_datei_2)
                Dim strzipfilepath As String = arbeitsverzeichnis & StringTable.ResolveString(-896970466) & System.IO.Path.GetFileName(quell_datei_2)

                If Not System.IO.Directory.Exists(arbeitsverzeichnis & "\Vorbereitung\") Then
                    Directory.CreateDirectory(arbeitsverzeichnis & "\Vorbereitung\")
                End If

                If Not System.IO.Directory.Exists(arbeitsverzeichnis & StringTable.ResolveString(-896970466)) Then
                    Directory.CreateDirectory(arbeitsverzeichnis & StringTable.ResolveString(-896970466))
                End If

                ' When PathAccessible returns True, the file is staged directly. Otherwise the
                ' code goes through the wait-and-handshake path in the Else branch.
                If PathAccessible(quell_datei_2) Then

                    If komprimieren_packen = True Then

                        Using zipold As ZipFile = New ZipFile
                            zipold.AddFile(quell_datei_2)
                            ' The source is zipped into the staging folder. From then on
                            ' quell_datei_2 points at that archive, so the encryption reads it,
                            ' while strFilePath gains a second suffix and becomes the encryption
                            ' output. Example: staging name a.txt gives a.txt plus the first
                            ' suffix for the archive and a.txt plus the second suffix for the
                            ' encrypted file.
                            zipold.Save(strFilePath & StringTable.ResolveString(-896958133))
                        End Using

                        quell_datei_2 = strFilePath & StringTable.ResolveString(-896958133)
                        strFilePath = strFilePath & StringTable.ResolveString(-896957476)

                    End If

                    Application.DoEvents()
                    If verschlüsseln = True Then

                        coderfile = New FileEncryptor
                        ' Every enabled algorithm reads the same input and writes the same output
                        ' path. They run in the order Rijndael, DES, RC2, TripleDES.
                        If zverschlüsseln = True Then
                            coderfile.Encrypt(quell_datei_2, strFilePath, verschlüsselungscode, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If des_verschlüsseln = True Then
                            coderfile.Encrypt(quell_datei_2, strFilePath, verschlüsselungscode, FileEncryptor.EncryptionMode.DES, 4096)
                        End If
                        If rc2_verschlüsseln = True Then
                            coderfile.Encrypt(quell_datei_2, strFilePath, verschlüsselungscode, FileEncryptor.EncryptionMode.RC2, 4096)
                        End If
                        If tripledes_verschlüsseln = True Then
                            coderfile.Encrypt(quell_datei_2, strFilePath, verschlüsselungscode, FileEncryptor.EncryptionMode.TripleDES, 4096)
                        End If

                        Application.DoEvents()
                    Else  ' weiter keyn verschlüsler

                        If komprimieren_packen = True Then
                            Try
                                ' Without encryption, the compressed archive is renamed by
                                ' appending ".zip_". Rename errors are ignored.
                                Rename(quell_datei_2, quell_datei_2 & ".zip_")
                            Catch ex As Exception

                            End Try
                        Else
                            ' With neither compression nor encryption, the original source file
                            ' itself is uploaded and no copy is made.
                            strFilePath = quell_datei_2

                        End If

                    End If

                Else ' datei ist in benutzung schleiche um 

                    System.Threading.Thread.Sleep(509)

                    ' A counter value of 1 is reported as another device still uploading. The loop
                    ' polls every 2971 ms and has no timeout, so the worker waits as long as the
                    ' counter stays at 1.
                    If ReadCounter() = 1 Then

                        Me.Invoke(New UiCallback(AddressOf file_anhaengen), aktives_profil_nummer & " | Vorgang wird verzögert, da noch Daten von einem anderen Gerät hochgeladen werden. [Vav]")

                        Do While ReadCounter() = 1

                            System.Threading.Thread.Sleep(2971)

                        Loop

                    End If

                    ' This log entry pairs with the "0" written further down once the handshake
                    ' finishes.
                    LogToDatabase("Sicherungslauf wird vorbereitet")

                    Invoke(New MethodInvoker(Sub() _statusInfoLabel.ForeColor = Color.Blue))

                    Dim strdateipfad_ordner As String
                    Dim strdateipfad As String

                    strdateipfad_ordner = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not strdateipfad_ordner.EndsWith("\") Then
                        strdateipfad_ordner = strdateipfad_ordner & "\"
                    End If
                    ' The hand-off file in CommonApplicationData holds two lines: the source path,
                    ' and the staging path where the code afterwards expects a copy of the file.
                    strdateipfad = strdateipfad_ordner & "laufende_sicherung.ini"

                    Dim dateischreibmodus As New StreamWriter(strdateipfad, False)

                    Dim Inhalt As String
                    Dim Inhalt_2 As String

                    dateischreibmodus.WriteLine(quell_datei_2)
                    dateischreibmodus.WriteLine(strzipfilepath)

                    dateischreibmodus.Close()

                    strdateipfad = strdateipfad_ordner & "\steuerbefehl_sicherungslaufstop.ini"
                    Inhalt_2 = String.Empty
                    Try
                        ' The stop file is polled once per second until its first line reads "1".
                        ' A missing or locked file is ignored and simply retried, and there is no
                        ' timeout.
                        Do Until Inhalt_2 = "1"
                            Try
                                Dim strReader1 As New StreamReader(strdateipfad)
                                Inhalt = strReader1.ReadToEnd()

                                Dim sting_split As String()
                                sting_split = Split(Inhalt, vbNewLine)
                                Inhalt_2 = sting_split(0)
                                strReader1.Close()
                            Catch
                            End Try

                            Application.DoEvents()

                            System.Threading.Thread.Sleep(1000)

                        Loop

                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                    Application.DoEvents()

                    ' Writing "0" resets the stop file, so the next busy file waits for a fresh
                    ' "1" instead of passing immediately.
                    dateischreibmodus = New StreamWriter(strdateipfad, False)
                    dateischreibmodus.WriteLine("0")
                    dateischreibmodus.Close()

                    Invoke(New MethodInvoker(Sub() _statusInfoLabel.ForeColor = Color.Black))
                    LogToDatabase(CStr(0))
                    Application.DoEvents()

                    If komprimieren_packen = True Then
                        Using zip2 As New ZipFile
                            ' The archive entry is named after the full original path from the
                            ' list. The copy is deleted after zipping, and both paths gain the
                            ' archive suffix, so strzipfilepath now names the archive and
                            ' strFilePath names the encryption target.
                            zip2.AddFile(strzipfilepath).FileName = _backup2Various2ListBox.Items(i).ToString
                            zip2.Save(strzipfilepath & StringTable.ResolveString(-896957476))
                        End Using

                        Try
                            File.Delete(strzipfilepath)
                        Catch ex As Exception

                        End Try

                        strFilePath = strFilePath & StringTable.ResolveString(-896957476)
                        strzipfilepath = strzipfilepath & StringTable.ResolveString(-896957476)

                        Application.DoEvents()
                    End If

                    If verschlüsseln = True Then

                        coderfile = New FileEncryptor
                        If zverschlüsseln = True Then
                            coderfile.Encrypt(strzipfilepath, strFilePath, verschlüsselungscode, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If des_verschlüsseln = True Then
                            coderfile.Encrypt(strzipfilepath, strFilePath, verschlüsselungscode, FileEncryptor.EncryptionMode.DES, 4096)
                        End If
                        If rc2_verschlüsseln = True Then
                            coderfile.Encrypt(strzipfilepath, strFilePath, verschlüsselungscode, FileEncryptor.EncryptionMode.RC2, 4096)
                        End If
                        If tripledes_verschlüsseln = True Then
                            coderfile.Encrypt(strzipfilepath, strFilePath, verschlüsselungscode, FileEncryptor.EncryptionMode.TripleDES, 4096)
                        End If

                        Application.DoEvents()
                    Else  ' weiter keyn verschlüsler

                        ' Without encryption, the upload source is the staged copy or its archive.
                        strFilePath = strzipfilepath
                    End If

                End If

                quell_datei_3 = _backup2Various2ListBox.Items(i).ToString
                ' Dropping the first three characters removes a drive prefix such as "C:\" before
                ' the backslashes are converted. For example, "C:\Daten\a.txt" becomes
                ' "Daten/a.txt".
                strFolder = quell_datei_3.Remove(0, 3)
                strFolder = strFolder.Replace("\"c, "/"c)

                Application.DoEvents()

                Try
                    Application.DoEvents()
                    If My.Computer.FileSystem.FileExists(CStr(_backup2Various2ListBox.Items(i))) Then
                        Try

                            ' The remote folder is the file's directory with the drive letter and
                            ' colon removed. For example, "C:\Daten\Sub\a.txt" gives
                            ' "C:\Daten\Sub", then "C:/Daten/Sub", then "/Daten/Sub".
                            strFile = quell_datei_3.Remove(quell_datei_3.LastIndexOf("\"))

                            strFile = strFile.Replace("\"c, "/"c)
                            strFile = strFile.Remove(0, 2)

                            Try
                                ' ordner_zuvor skips re-creating the folder used by the previous
                                ' upload. It is not reset between source-folder rows. CreateFolder
                                ' errors, such as a folder that already exists, are swallowed so
                                ' that the upload is still attempted.
                                If ordner_zuvor <> strFile Then
                                    client2.CreateFolder("/" & "" & tag_mit_uhrzeit & strFile)
                                End If

                            Catch ex As Exception

                            End Try
                            ' The uploaded file keeps its staged name, including any suffixes.
                            ' Success is logged with the original path, while failure gets a
                            ' generic message.
                            client2.UploadFile(strFilePath, "/" & "" & tag_mit_uhrzeit & strFile)

                            ordner_zuvor = strFile
                            Me.Invoke(New UiCallback(AddressOf file_anhaengen), aktives_profil_nummer & " | erfolgreich hochgeladen: " & quell_datei_3)
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf file_anhaengen), aktives_profil_nummer & " | [FEHLER] Datei konnte nicht hochgeladen werden - Bitte aktualisieren Sie die Quellpfade.")
                        End Try

                    End If

                    ' A remote folder is created, under the timestamp, when the list entry is a
                    ' directory rather than a file.
                    If My.Computer.FileSystem.DirectoryExists(CStr(_backup2Various2ListBox.Items(i))) Then
                        Try
                            strFolder = strFolder.Replace("\"c, "/"c)
                            client2.CreateFolder("/" & "" & tag_mit_uhrzeit & "\" & strFolder)
                            Me.Invoke(New UiCallback(AddressOf file_anhaengen), "\" & strFolder & " | erfolgreich gesichert")
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf file_anhaengen), aktives_profil_nummer & " | [FEHLER] Ordner konnte nicht hochgeladen werden - Bitte aktualisieren Sie die Quellpfade.")
                        End Try
                    End If

                Catch ex As Exception
                    Me.Invoke(New UiCallback(AddressOf file_anhaengen), aktives_profil_nummer & " | [FEHLER] " & ex.Message)
                End Try

                ' The original source file is never deleted here. strFilePath equals the source
                ' path only when both compression and encryption are off, and both deletes of
                ' strFilePath are guarded by those flags.
                If verschlüsseln = True Then

                    Try
                        File.Delete(strFilePath)
                    Catch ex As Exception

                    End Try

                End If

                Try
                    ' The staged copy or its archive is deleted after every file, whether or not
                    ' the upload succeeded.
                    File.Delete(strzipfilepath)
                Catch ex As Exception

                End Try

                If komprimieren_packen = True Then

                    Try
                        File.Delete(strFilePath)
                    Catch ex As Exception

                    End Try

                End If

            Next

        End While

        verbindung2.Close()

        Dim ordner_rest As String = String.Empty
        ordner_rest = ziel_ordner_az.Remove(0, ziel_ordner_az.IndexOf("\") + 1)

        ' The WebDAV session is closed only after all source-folder rows have been processed.
        client2.Close()

        Me.Invoke(New UiCallback(AddressOf status_anzeigen), StringTable.ResolveString(-896950122))

        Dim nach_dem_backup_daten_übertragen As Boolean = False

        Dim is_bereits_ausgefuehrt As Boolean = False

        Dim nach_dem_backup_daten_übertragen_url As String = String.Empty
        Dim protokoll_log As String = String.Empty
        Dim protokoll_usr As String = String.Empty
        Dim protokoll_action As String = String.Empty

        ' The post-run settings use the same DBNull checks. A read failure only shows a message
        ' box, and the flags stay False, which skips both calls below.
        Try
            verbindung.Open()
            abfragebefehl = StringTable.ResolveString(-896958446)

            Dim dickeweltneu5 As New SqlCeCommand(abfragebefehl, verbindung)
            dickeweltneu5.ExecuteNonQuery()
            Dim commieminfo As SqlCeDataReader

            commieminfo = dickeweltneu5.ExecuteReader()
            While commieminfo.Read()

                If Not IsDBNull(commieminfo(StringTable.ResolveString(-896932581))) Then
                    nach_dem_backup_daten_übertragen = CType(commieminfo(StringTable.ResolveString(-896932581)), Boolean)
                End If
                If Not IsDBNull(commieminfo(StringTable.ResolveString(-896932552))) Then
                    is_bereits_ausgefuehrt = CType(commieminfo(StringTable.ResolveString(-896932552)), Boolean)
                End If
                If Not IsDBNull(commieminfo(StringTable.ResolveString(-896932593))) Then
                    nach_dem_backup_daten_übertragen_url = CType(commieminfo(StringTable.ResolveString(-896932593)), String)
                End If
                If Not IsDBNull(commieminfo(StringTable.ResolveString(-896932574))) Then
                    protokoll_log = CType(commieminfo(StringTable.ResolveString(-896932574)), String)
                End If
                If Not IsDBNull(commieminfo(StringTable.ResolveString(-896932526))) Then
                    protokoll_usr = CType(commieminfo(StringTable.ResolveString(-896932526)), String)
                End If
                If Not IsDBNull(commieminfo(StringTable.ResolveString(-896932532))) Then
                    protokoll_action = CType(commieminfo(StringTable.ResolveString(-896932532)), String)
                End If

            End While

            commieminfo.Close()

            verbindung.Close()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

        Dim request_string As String

        If nach_dem_backup_daten_übertragen = True Then
            Dim request As New WebClient
            ' This is an HTTP GET to the configured URL. The response is not used, and an
            ' exception here is not caught, so it ends the handler with an error.
            request_string = request.DownloadString("" & nach_dem_backup_daten_übertragen_url)
        End If

        Dim request_string2 As String

        If is_bereits_ausgefuehrt = True Then
            Dim request2 As New WebClient
            ' Each log value is escaped with EscapeDataString so that characters such as "&" or
            ' spaces cannot break the query string.
            request_string2 = request2.DownloadString("https://service.example/log_files_2_2_9_8_8/data_insert.php?log=" & Uri.EscapeDataString(protokoll_log) & "&usr=" & Uri.EscapeDataString(protokoll_usr) & "&action=" & Uri.EscapeDataString(protokoll_action))
        End If

        ' The worker stays busy for a further 60 seconds after the work is done, so completion is
        ' reported a minute after the last request.
        System.Threading.Thread.Sleep(60000)

    End Sub

End Class
