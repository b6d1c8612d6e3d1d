Imports System.Data.SqlServerCe
Imports System.Threading
Imports System.IO
Imports System.Security.Cryptography
Imports AppLimit.CloudComputing.SharpBox
Imports Ionic.Zip

Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' Runs as the DoWork handler of _backup2DropboxWorker, so status and list updates go through
    ''' Invoke. Invoke blocks until the UI thread has run the callback, which is why the list box is
    ''' complete before the upload loop reads it. The job reads settings and opens the Dropbox
    ''' session from a saved token. It then walks every row of list_dirz and prepares and uploads
    ''' each listed file. Finally it sends optional status requests and idles for a minute.
    ''' </summary>
    Private Sub RunBackup8(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _backup2DropboxWorker.DoWork
        Invoke(New UiCallback(AddressOf ShowStatus), "Backup")
        'sql
        Dim conn As New SqlCeConnection("Data Source=" & datenbankpfad & ";")
        ' A second connection is kept for the login flag and the directory list. The list_dirz
        ' reader stays open on it for the whole upload loop, while conn is reused afterwards for
        ' check_int.
        Dim conn2 As New SqlCeConnection("Data Source=" & datenbankpfad & ";")
        Dim exc As String

        Dim ordnernamen_ziel_cloud As String = String.Empty
        Dim sql_nameprofil As String = String.Empty
        Dim sql_uploadpfad As String = String.Empty

        ' sql_zeit turns encryption on, and each of the four flags around it adds one EncryptFile
        ' call with its own cipher. sql_nummerierung is passed as the third argument of every such
        ' call.
        Dim sql_subverzeichnisse As Boolean = False
        Dim sql_verschlüsseln As Boolean = False
        Dim sql_ausschließen As Boolean = False
        Dim sql_compression As Boolean = False
        Dim sql_nummerierung As String = String.Empty
        Dim sql_zeit As Boolean = False

        Dim ding_s As String = String.Empty
        Dim dateiname_cloud As String = String.Empty

        'counter
        Dim counter_dateien2 As Long

        'datum 
        Dim zeit_datum As String

        Dim eigenesverzeichnis As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        ' The trailing backslash lets the "temp\", "zipcloud\" and "info.osb" names below be
        ' joined by plain concatenation.
        If eigenesverzeichnis.EndsWith("\") = False Then eigenesverzeichnis &= "\"

        Dim sql_directory As String = String.Empty
        Application.DoEvents()

        Dim sql_kompremieren As Boolean = False


        Try
            Dim sql As String
            sql = "SELECT * FROM Settings WHERE ID ='1'"
            conn.Open()
            Dim cmd = New SqlCeCommand(sql, conn)
            cmd.ExecuteNonQuery()
            Dim reader As SqlCeDataReader = cmd.ExecuteReader()
            ' If the query returns several rows, each later row overwrites the values. A NULL
            ' column leaves the default False or empty value in place.
            While reader.Read()
                If IsDBNull(reader.Item("sql_zeit")) = False Then sql_zeit = reader.Item("sql_zeit")
                If IsDBNull(reader.Item("sql_nummerierung")) = False Then sql_nummerierung = reader.Item("sql_nummerierung")

                If IsDBNull(reader.Item("sql_subverzeichnisse")) = False Then sql_subverzeichnisse = reader.Item("sql_subverzeichnisse")

                If IsDBNull(reader.Item("sql_verschlüsseln")) = False Then sql_verschlüsseln = reader.Item("sql_verschlüsseln")

                If IsDBNull(reader.Item("sql_ausschließen")) = False Then sql_ausschließen = reader.Item("sql_ausschließen")

                If IsDBNull(reader.Item("sql_compression")) = False Then sql_compression = reader.Item("sql_compression")

                If IsDBNull(reader.Item("sql_kompremieren")) = False Then sql_kompremieren = reader.Item("sql_kompremieren")
            End While
            reader.Close()
            conn.Close()
        Catch ex As Exception
            ' Settings that can't be read stop the job, rather than uploading without the
            ' encryption and compression they may ask for.
            conn.Close()
            Invoke(New UiCallback(AddressOf ShowStatus), ex.Message)
            Exit Sub
        End Try
        ' Now is turned into text with the current culture. Colons then become dots, spaces become
        ' hyphens and an underscore is prefixed, so a time such as 10:05:00 ends up as 10.05.00
        ' inside a prefix like "_<date>-10.05.00". This prefix is placed before every cloud folder
        ' name of the run.
        zeit_datum = Now
        zeit_datum = zeit_datum.Replace(":"c, "."c)
        zeit_datum = "_" & zeit_datum.Replace(" "c, "-"c)

        Dim autentifizierung As Boolean = False

        conn2.Open()
        exc = "SELECT * FROM einstell_login WHERE ID = '1'"
        Dim cmd2 = New SqlCeCommand(exc, conn2)
        cmd2.ExecuteNonQuery()
        Dim reader2 As SqlCeDataReader = cmd2.ExecuteReader()
        While reader2.Read()
            If IsDBNull(reader2.Item("login_show")) = False Then autentifizierung = reader2.Item("login_show")
        End While
        ' With login_show False, NULL or missing, the timestamp prefix is dropped and files go to
        ' folders that mirror their local paths without a per-run root.
        If autentifizierung = False Then
            zeit_datum = ""
        End If
        conn2.Close()

        Dim oStorage As New CloudStorage()

        Dim oConfig As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.DropBox)

        Dim oToken As ICloudStorageAccessToken
        ' The access token is read from info.osb next to the executable. This open is outside any
        ' Try, so a missing or unreadable token file propagates an exception out of the handler.
        Using serializationStream As FileStream = File.Open(eigenesverzeichnis & "info.osb", FileMode.Open, FileAccess.Read, FileShare.None)
            oToken = oStorage.DeserializeSecurityToken(serializationStream)
        End Using

        Dim oStorage_info As ICloudStorageAccessToken
        oStorage_info = oStorage.Open(oConfig, oToken)

        Dim letzerdirectory As String = String.Empty

        ' The outer loop makes one pass per configured source directory, in pfade order.
        ' sql_directory keeps the previous value when a row's pfade is NULL.
        exc = "SELECT * FROM list_dirz ORDER BY pfade "
        conn2.Open()
        Dim cmd3 = New SqlCeCommand(exc, conn2)
        Dim reader3 As SqlCeDataReader = cmd3.ExecuteReader()

        While reader3.Read()
            If IsDBNull(reader3.Item("pfade")) = False Then sql_directory = reader3.Item("pfade")

            'insgesamt anzahl auslesen
            Invoke(New UiCallback(AddressOf ClearBackup2DropboxFiles), "Start")
            ' Counts files under the directory and its subfolders. A missing or unreadable
            ' directory leaves the count at 0 through the empty Catch.
            counter_dateien2 = 0
            Try
                counter_dateien2 += My.Computer.FileSystem.GetFiles(sql_directory, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count
            Catch ex As Exception

            End Try

            ' Each file found, subfolders included, is handed to AddBackup2DropboxFile on the UI
            ' thread. An error part-way keeps what was handed over so far, and the loop below
            ' still runs over the list box.
            Try
            For Each founde2 As String In My.Computer.FileSystem.GetFiles(sql_directory, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*.*")
                Invoke(New UiCallback(AddressOf AddBackup2DropboxFile), New Object() {founde2})
            Next
            Catch ex As Exception
            End Try

            'backup durchführung 
            For index As Integer = 0 To _backup2DropboxListBox.Items.Count - 1

                ' Two work paths are derived from the file name alone: temp\ receives zipped or
                ' encrypted output, and zipcloud\ is the path handed off for files PathAccessible
                ' rejects. Entries with equal names in different folders share these work files,
                ' which are deleted at the end of each pass.
                ding_s = _backup2DropboxListBox.Items(index).ToString
                dateiname_cloud = eigenesverzeichnis & "temp\" & Path.GetFileName(ding_s)
                Dim dateiname_cloud_fuencw As String = eigenesverzeichnis & "zipcloud\" & Path.GetFileName(ding_s)

                If Directory.Exists(eigenesverzeichnis & "temp\") = False Then
                    Directory.CreateDirectory(eigenesverzeichnis & "temp\")
                End If
                If Directory.Exists(eigenesverzeichnis & "zipcloud\") = False Then
                    Directory.CreateDirectory(eigenesverzeichnis & "zipcloud\")
                End If

                ' PathAccessible picks the route: readable files are processed where they are, all
                ' others go through the file exchange in the Else branch.
                If PathAccessible(ding_s) = True Then
                    ' The source is zipped into temp\name.zip. From then on both ding_s and
                    ' dateiname_cloud name that zip, so the encryption calls below get it as both
                    ' source and destination.
                    If sql_kompremieren = True Then
                        Using zipper As New ZipFile
                            zipper.AddFile(ding_s)
                            zipper.Save(dateiname_cloud & ".zip")
                        End Using
                        ding_s = dateiname_cloud & ".zip"
                        dateiname_cloud &= ".zip"
                    End If
                    Application.DoEvents()

                    ' The flags are checked independently. Enabling several runs EncryptFile once
                    ' per flag, in the order TripleDes, Aes256, Des, Rc2, each time with the same
                    ' paths and key argument.
                    If sql_zeit = True Then
                        Dim zeit_sub As New FileEncryptor
                        If sql_subverzeichnisse = True Then
                            zeit_sub.EncryptFile(ding_s, dateiname_cloud, sql_nummerierung, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If
                        If sql_verschlüsseln = True Then
                            zeit_sub.EncryptFile(ding_s, dateiname_cloud, sql_nummerierung, FileEncryptor.EncryptionMode.Aes256, 4096)
                        End If
                        If sql_ausschließen = True Then
                            zeit_sub.EncryptFile(ding_s, dateiname_cloud, sql_nummerierung, FileEncryptor.EncryptionMode.Des, 4096)
                        End If
                        If sql_compression = True Then
                            zeit_sub.EncryptFile(ding_s, dateiname_cloud, sql_nummerierung, FileEncryptor.EncryptionMode.Rc2, 4096)
                        End If


                        Application.DoEvents()
                    Else
                        ' Without encryption, a zip is renamed with the .vereinsv2 suffix and
                        ' uploaded under that name; if the rename fails, dateiname_cloud keeps the
                        ' .zip path. Without compression, the original file itself is uploaded.
                        If sql_kompremieren = True Then
                            Try
                                Rename(ding_s, ding_s & ".vereinsv2")
                                dateiname_cloud = ding_s & ".vereinsv2"
                            Catch ex As Exception

                            End Try
                        Else
                            dateiname_cloud = ding_s
                        End If

                    End If

                Else
                    'aufzeichnungssteuerung
                    Thread.Sleep(509)
                    ' If ReadCounter returns 1, a notice is logged once. The worker then blocks,
                    ' rechecking every 2971 ms, until the value changes, with no timeout.
                    If ReadCounter() = 1 Then
                        Invoke(New UiCallback(AddressOf WriteLog), "Die Datei wird verwendet. Das Backup kann daher nicht erstellt werden. Lassen Sie die Datei schließen um diese normal zu sichern.")
                        While ReadCounter() = 1
                            Thread.Sleep(2971)
                        End While
                    End If
                    LogToDatabase("Txtpy")
                    Invoke(New MethodInvoker(Sub() _eundeProgress.ForeColor = Color.Blue))

                    ' The exchange uses text files in the common application data folder.
                    ' datalocal_cloud.txt is overwritten with the source path and the zipcloud
                    ' target path on two lines.
                    Dim pfad_speicher_temp_win_player As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If pfad_speicher_temp_win_player.EndsWith("\") = False Then
                        pfad_speicher_temp_win_player &= "\"
                    End If
                    Dim cloud_player_temp_win As String = pfad_speicher_temp_win_player & "datalocal_cloud.txt"
                    Dim writer As New StreamWriter(cloud_player_temp_win, False)
                    writer.WriteLine(ding_s)
                    writer.WriteLine(dateiname_cloud_fuencw)
                    writer.Close()

                    'steuerung
                    cloud_player_temp_win = pfad_speicher_temp_win_player & "cloud_stopngo.txt"
                    ' Polls cloud_stopngo.txt once a second and continues only when its first line
                    ' is exactly "next". A missing or locked file just means another round, so
                    ' this waits indefinitely if the marker never appears.
                    Dim datenwin_wert As String = String.Empty
                    Dim readercloud As StreamReader
                    Try
                        While datenwin_wert <> "next" 'wartet auf befehl
                            Try
                                readercloud = New StreamReader(cloud_player_temp_win)
                                Dim Lines As String = readercloud.ReadToEnd
                                Dim Parts() As String = Split(Lines, vbNewLine)
                                datenwin_wert = (Parts(0))  'liest nur eine
                                readercloud.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            Thread.Sleep(1000)
                        End While
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try


                    Application.DoEvents()
                    ' Overwriting the control file with "download" resets the marker. Without
                    ' this, the wait loop for the next inaccessible file would see the old "next"
                    ' and exit at once.
                    writer = New StreamWriter(cloud_player_temp_win, False)
                    writer.WriteLine("download")
                    writer.Close()
                    Invoke(New MethodInvoker(Sub() _eundeProgress.ForeColor = Color.Black))
                    LogToDatabase(0) 'Fortschritt loeschen
                    Application.DoEvents()
                    ' From here on every step reads the zipcloud file. With compression it is
                    ' zipped under an entry named after the full original path, the unzipped copy
                    ' is removed, and both names gain .zip.
                    If sql_kompremieren = True Then
                        Using zip As ZipFile = New ZipFile
                            zip.AddFile(dateiname_cloud_fuencw).FileName = _backup2DropboxListBox.Items(index).ToString
                            zip.Save(dateiname_cloud_fuencw & ".zip")
                        End Using
                        Try
                            IO.File.Delete(dateiname_cloud_fuencw)
                        Catch ex As Exception

                        End Try

                        dateiname_cloud &= ".zip"
                        dateiname_cloud_fuencw &= ".zip"

                        Application.DoEvents()
                    End If

                    If sql_zeit = True Then
                        Dim zeit_sub As New FileEncryptor
                        If sql_subverzeichnisse = True Then
                            zeit_sub.EncryptFile(dateiname_cloud_fuencw, dateiname_cloud, sql_nummerierung, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If
                        If sql_verschlüsseln = True Then
                            zeit_sub.EncryptFile(dateiname_cloud_fuencw, dateiname_cloud, sql_nummerierung, FileEncryptor.EncryptionMode.Aes256, 4096)
                        End If
                        If sql_ausschließen = True Then
                            zeit_sub.EncryptFile(dateiname_cloud_fuencw, dateiname_cloud, sql_nummerierung, FileEncryptor.EncryptionMode.Des, 4096)
                        End If
                        If sql_compression = True Then
                            zeit_sub.EncryptFile(dateiname_cloud_fuencw, dateiname_cloud, sql_nummerierung, FileEncryptor.EncryptionMode.Rc2, 4096)
                        End If
                        Application.DoEvents()
                    Else
                        ' Unencrypted, the zipcloud file, zipped or not, is what gets uploaded.
                        dateiname_cloud = dateiname_cloud_fuencw
                    End If

                End If


                sql_uploadpfad = _backup2DropboxListBox.Items(index).ToString

                ' Cancellation is checked once per entry, after its work files exist and before
                ' upload. dateiname_cloud is deleted only when encryption or compression made it a
                ' work file, since otherwise it names the original.
                If _backup2DropboxWorker.CancellationPending Then
                    Try
                        IO.File.Delete(dateiname_cloud_fuencw)
                    Catch ex As Exception

                    End Try
                    Try
                        If sql_zeit = True Or sql_kompremieren = True Then IO.File.Delete(dateiname_cloud)
                    Catch ex As Exception

                    End Try
                    oStorage.Close()
                    Return
                End If

                ' For C:\Data\a.txt, Remove(0, 3) gives Data\a.txt and the separators turn it into
                ' Data/a.txt. This form is used only when the entry is a directory.
                sql_nameprofil = sql_uploadpfad.Remove(0, 3)
                sql_nameprofil = sql_nameprofil.Replace("\"c, "/"c)
                Application.DoEvents()

                Try

                    Application.DoEvents()
                    If My.Computer.FileSystem.FileExists(_backup2DropboxListBox.Items(index)) Then

                        Try
                            ' C:\Data\Sub\a.txt loses its file name (C:\Data\Sub), becomes
                            ' C:/Data/Sub and drops the drive letter and colon, giving /Data/Sub
                            ' after the run prefix. A file at a drive root yields an empty folder
                            ' name.
                            ordnernamen_ziel_cloud = sql_uploadpfad.Remove(sql_uploadpfad.LastIndexOf(IO.Path.DirectorySeparatorChar))
                            ordnernamen_ziel_cloud = ordnernamen_ziel_cloud.Replace("\"c, "/"c)
                            ordnernamen_ziel_cloud = ordnernamen_ziel_cloud.Remove(0, 2)

                            Try
                                ' CreateFolder is skipped when the folder equals that of the last
                                ' successful upload, so consecutive files of one folder create it
                                ' once. Its errors are ignored because a failing UploadFile still
                                ' logs its own message.
                                If letzerdirectory = ordnernamen_ziel_cloud Then

                                Else
                                    oStorage.CreateFolder(zeit_datum & ordnernamen_ziel_cloud)
                                End If
                            Catch ex As Exception

                            End Try
                            oStorage.UploadFile(dateiname_cloud, zeit_datum & ordnernamen_ziel_cloud)
                            ' This is updated only after a successful upload, so after a failure
                            ' the next file of the same folder tries CreateFolder again.
                            letzerdirectory = ordnernamen_ziel_cloud
                            Invoke(New UiCallback(AddressOf WriteLog), "Hochgeladene Datei: " & sql_uploadpfad)

                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf WriteLog), "Fehler beim Hochladen ")
                        End Try

                    End If
                    ' A directory entry only creates a cloud folder named from the run prefix, an
                    ' underscore and the drive-less path, e.g. _Data/Sub when the prefix is empty.
                    If My.Computer.FileSystem.DirectoryExists(_backup2DropboxListBox.Items(index)) Then
                        'erstellt verzeichnis
                        Try
                            sql_nameprofil = sql_nameprofil.Replace("\"c, "/"c)
                            oStorage.CreateFolder(zeit_datum & "_" & sql_nameprofil)
                            Invoke(New UiCallback(AddressOf WriteLog), "_" & sql_nameprofil & " - Path: ")
                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf WriteLog), "Fehler beim Erstellen des Ordners")
                        End Try
                    End If

                Catch ex As Exception
                    Invoke(New UiCallback(AddressOf WriteLog), "Fehler: " & ex.Message)
                End Try


                ' Cleanup runs after every entry, uploaded or not, with errors ignored: the
                ' encrypted output, the zipcloud copy and, under compression, the zip or renamed
                ' file. The original stays because dateiname_cloud names it only when both flags
                ' are off.
                If sql_zeit = True Then
                    Try
                        IO.File.Delete(dateiname_cloud)
                    Catch ex As Exception

                    End Try

                End If
                Try
                    IO.File.Delete(dateiname_cloud_fuencw)
                Catch ex As Exception

                End Try
                If sql_kompremieren = True Then
                    Try
                        IO.File.Delete(dateiname_cloud)
                    Catch ex As Exception

                    End Try
                End If

            Next
        End While
        ' Closing conn2 ends the directory reader. The storage session is closed once, after all
        ' directories.
        conn2.Close()

        oStorage.Close()



        Invoke(New UiCallback(AddressOf ShowStatus), New Object() {"fertig"})

        Dim current_homepage As Boolean = False
        Dim current_ftp As Boolean = False

        'online bekanntmachen des programmes
        Dim id_homepage As String = String.Empty
        Dim ftp_version As String = String.Empty
        Dim ftp_typ As String = String.Empty
        Dim ftp_id As String = String.Empty

        Dim htmlCode_homepage As String

        Dim htmlCode_ftp As String
        Try
            conn.Open()

            Dim sql As String
            ' The columns do not follow the variable names: update_ftp_user, update_ftp_pass and
            ' update_ftp_server feed the version, type and id query parameters below. A read
            ' failure shows a message box and leaves both flags False, so no request is sent.
            sql = "SELECT * FROM check_int WHERE ID = '1'"

            Dim cmd = New SqlCeCommand(sql, conn)
            cmd.ExecuteNonQuery()

            Dim reader As SqlCeDataReader = cmd.ExecuteReader()

            While reader.Read()
                If IsDBNull(reader.Item("update_homepage")) = False Then current_homepage = reader.Item("update_homepage")
                If IsDBNull(reader.Item("update_ftp")) = False Then current_ftp = reader.Item("update_ftp")

                If IsDBNull(reader.Item("id_homepage")) = False Then id_homepage = reader.Item("id_homepage")
                If IsDBNull(reader.Item("update_ftp_user")) = False Then ftp_version = reader.Item("update_ftp_user")
                If IsDBNull(reader.Item("update_ftp_pass")) = False Then ftp_typ = reader.Item("update_ftp_pass")
                If IsDBNull(reader.Item("update_ftp_server")) = False Then ftp_id = reader.Item("update_ftp_server")


            End While

            reader.Close()
            conn.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Both requests are plain GETs whose responses are not used further. They sit outside any
        ' Try, so a network error propagates out of the handler and skips the pause.
        If current_homepage = True Then ' wenn erweiterte Updatefunktion aktiviert
            Dim webclient_delete As New Net.WebClient()
            htmlCode_homepage = webclient_delete.DownloadString("https://updates.example/onlineupdate.php?id=" & id_homepage)
        End If

        If current_ftp = True Then
            Dim webclient_delete = New Net.WebClient()
            htmlCode_ftp = webclient_delete.DownloadString("https://updates.example/counter/updatebetriebssystem.php?betriebssystem=onlinebackup&version=" & ftp_version & "&type=" & ftp_typ & "&id=" & ftp_id)
        End If



        ' Keeps DoWork running for one more minute, so the worker stays busy and its completion is
        ' delayed by that long.
        Thread.Sleep(60000)
    End Sub


    ''' <summary>
    ''' Reads an encrypted job file from the folder shown in _usbLabel, using DES with an ASCII key
    ''' and IV of eight characters each, the length DES requires. The first decrypted line becomes
    ''' the schedule title and every further line one entry of _backup3ListBox. _backup3Worker is
    ''' started only after that.
    ''' </summary>
    Public Sub LoadEncryptedConfig()
        If File.Exists(_usbLabel.Text & "\login.osb~") Then

            Try
                _backup3ListBox.Items.Clear()
                _backup3ListBox.Update()
                Application.DoEvents()

                Dim Key As String = "CHANGEME"

                Dim dataPath As String = _usbLabel.Text & "\login.osb~"
                Dim code As New DESCryptoServiceProvider

                With code
                    .Key = System.Text.Encoding.ASCII.GetBytes(Key)
                    .IV = System.Text.Encoding.ASCII.GetBytes("mgmmvne=")
                End With

                Dim FS As New FileStream(dataPath, FileMode.Open)
                Dim CS As New CryptoStream(FS, code.CreateDecryptor, CryptoStreamMode.Read)

                ' The StreamReader below reads through this second stream pair, opened read-only
                ' with ReadWrite sharing.
                FS = New FileStream(dataPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                CS = New CryptoStream(FS, code.CreateDecryptor, CryptoStreamMode.Read)

                Dim r As New IO.StreamReader(CS)

                Dim int As Integer = 0
                ' A wrong key or damaged file raises an exception while reading. The outer Catch
                ' shows it, leaving the title and list with the lines read so far. An empty file
                ' sets neither.
                While r.EndOfStream = False
                    If int = 0 Then
                        _scheduleTitleLabel.Text = r.ReadLine.ToString
                    Else
                        _backup3ListBox.Items.Add(r.ReadLine.ToString)
                    End If
                    int += 1
                End While
                r.Close()

                Try
                    ' RunWorkerAsync throws when the worker is already running. That error is
                    ' ignored and the labels below are still enabled.
                    _backup3Worker.RunWorkerAsync()
                Catch ex As Exception

                End Try

                _scheduleTitleLabel.Enabled = True

                _pathInfoLabel.Text = _usbLabel.Text & "\login.ows~"
                _pathInfoLabel.Enabled = True
                CType(LoadingIndicator, Control).Enabled = True
                LoadingIndicator.Autostart = True
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

End Class
