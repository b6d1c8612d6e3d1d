Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports AppLimit.CloudComputing.SharpBox
Imports System.Data.SqlServerCe
Imports System.Reflection
Imports System.IO
Imports Ionic.Zip
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Follows the same path as the Dropbox job, but against a SmartDrive storage opened with a
    ''' user name and password. It walks each SourceDirectory_value row and uploads every entry of
    ''' _backup2EundeListBox, then sends optional notification requests and idles a minute. UI
    ''' updates go through Invoke.
    ''' </summary>
    Private Sub RunBackup18(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles _backup2EundeWorker.DoWork

        Me.Invoke(New UiCallback(AddressOf Label13SetText), "Backup wird gestartet")

        ' connection serves the settings reads. conn serves the separate-directories flag and the
        ' source directory reader, which stays open across the whole upload loop.
        Dim connection As New SqlCeConnection("DataSource=" & datenbankpfad & ";Persist Security Info=False;")
        Dim conn As New SqlCeConnection("DataSource=" & datenbankpfad & ";Persist Security Info=False;")
        Dim command As SqlCeCommand
        Dim reader As SqlCeDataReader
        Dim sql As String

        Dim folder As String = String.Empty
        Dim dename As String = String.Empty
        Dim f As String = String.Empty
        Dim cb_logic_nicht_komprimierte_daten_value As Boolean = False
        Dim cb_logic_schlecht_komprimierte_daten_value As Boolean = False
        Dim cb_logic_gut_komprimierte_daten_value As Boolean = False
        Dim cb_logic_sehr_gut_komprimierte_daten_value As Boolean = False
        Dim date_directory_value As String = String.Empty
        Dim dropboxpass As String = String.Empty
        Dim dropboxusername As String = String.Empty
        Dim ziplogic As Boolean = False
        Dim filename As String = String.Empty
        Dim flocal As String = String.Empty
        Dim sqlstring As String
        Dim objToken As GenericNetworkCredentials

        Dim fium As String
        Dim refreshstring As String

        Dim path As String = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
        If Not path.EndsWith("\") Then
            path += "\"
        End If
        Dim sourcedirectory As String = String.Empty
        Dim flocal_zwischengeparkt As String
        Application.DoEvents()


        Dim cb_use_compresseddirectory_value As Boolean = False
        Try
            ' Unlike the Dropbox job, a failure here only shows a message box. The run then
            ' continues with every flag False and empty credentials. With several rows, the last
            ' row wins.
            sql = "SELECT logic_ftp,usebackupname_value,ftp_password,ftp_server,date_directory_value,ftp_username,cb_ziplogic_value,cb_logic_nicht_komprimierte_daten_value,cb_logic_schlecht_komprimierte_daten_value,cb_logic_gut_komprimierte_daten_value,cb_logic_sehr_gut_komprimierte_daten_value,cb_use_compresseddirectory_value,logic_dropbox,dropboxusername,dropboxpass,dp_direcory_value FROM einstellungen"
            connection.Open()
            command = New SqlCeCommand(sql, connection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read()
                If (Not IsDBNull(reader("usebackupname_value"))) Then

                    ' usebackupname_value switches encryption on, and each of the four cb_logic
                    ' flags adds one EncryptFile call with its own cipher. date_directory_value is
                    ' passed as the third argument of every call.
                    ziplogic = reader("usebackupname_value")
                End If
                If (Not IsDBNull(reader("date_directory_value"))) Then

                    date_directory_value = reader("date_directory_value")
                End If
                If (Not IsDBNull(reader("cb_logic_nicht_komprimierte_daten_value"))) Then

                    cb_logic_nicht_komprimierte_daten_value = reader("cb_logic_nicht_komprimierte_daten_value")
                End If
                If (Not IsDBNull(reader("cb_logic_schlecht_komprimierte_daten_value"))) Then

                    cb_logic_schlecht_komprimierte_daten_value = reader("cb_logic_schlecht_komprimierte_daten_value")
                End If
                If (Not IsDBNull(reader("cb_logic_gut_komprimierte_daten_value"))) Then

                    cb_logic_gut_komprimierte_daten_value = reader("cb_logic_gut_komprimierte_daten_value")
                End If
                If (Not IsDBNull(reader("cb_logic_sehr_gut_komprimierte_daten_value"))) Then

                    cb_logic_sehr_gut_komprimierte_daten_value = reader("cb_logic_sehr_gut_komprimierte_daten_value")
                End If
                ' This value is the compression switch used throughout the loop.
                If (Not IsDBNull(reader("cb_use_compresseddirectory_value"))) Then

                    cb_use_compresseddirectory_value = reader("cb_use_compresseddirectory_value")
                End If
                If (Not IsDBNull(reader("dropboxpass"))) Then

                    dropboxpass = reader("dropboxpass")
                End If
                If (Not IsDBNull(reader("dropboxusername"))) Then

                    dropboxusername = reader("dropboxusername")
                End If

            End While
            reader.Close()
            connection.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        Try
            sql = "SELECT userpath_value FROM Directories"
            connection.Open()
            command = New SqlCeCommand(sql, connection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read()

            End While
            reader.Close()
            connection.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' The run prefix is the current time as culture-formatted text, with colons turned into
        ' dots, spaces into hyphens and a leading slash. A time of 10:05:00 thus appears as
        ' "/<date>-10.05.00". It is cleared below when separate directories are off.
        sqlstring = Now
        sqlstring = (sqlstring.Replace(":", "."))
        sqlstring = "/" & (sqlstring.Replace(" ", "-"))

        Dim cb_separate_directories_value As Boolean = False
        ' Opened outside any Try, so a database error here ends the handler. The last row's value
        ' decides the flag.
        conn.Open()
        sql = "SELECT cb_separate_directories_value FROM Directories"
        command = New SqlCeCommand(sql, conn)
        command.ExecuteNonQuery()
        reader = command.ExecuteReader()
        While reader.Read()
            If (Not IsDBNull(reader("cb_separate_directories_value"))) Then

                cb_separate_directories_value = reader("cb_separate_directories_value")
            End If

        End While
        If cb_separate_directories_value = False Then
            sqlstring = String.Empty
        End If
        conn.Close()


        ' The credentials go both into the configuration and into Open. A failed login sets the
        ' failure texts and leaves the handler at once, skipping the notifications and the final
        ' pause.
        Dim objStorage As New CloudStorage()
        objToken = New GenericNetworkCredentials()
        objToken.UserName = dropboxusername
        objToken.Password = dropboxpass
        Dim config As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.SmartDrive, objToken)
        Try
            objStorage.Open(config, objToken)
        Catch ex As Exception

            Me.Invoke(New UiCallback(AddressOf Label4SetText), "Fehlgeschlagen")
            Me.Invoke(New UiCallback(AddressOf Label13SetText), "So Far So Good")

            Exit Sub
        End Try

        ' Holds the cloud folder of the last successful upload so CreateFolder is not repeated for
        ' consecutive files of one folder.
        Dim firstlast As String = String.Empty

        Dim sql555 As String = "SELECT SourceDirectory_value FROM Directories"
        conn.Open()
        Dim command555 As SqlCeCommand = New SqlCeCommand(sql555, conn)
        reader = command555.ExecuteReader()

        Dim j3 As Integer

        While reader.Read()

            If (Not IsDBNull(reader("SourceDirectory_value"))) Then

                sourcedirectory = reader("SourceDirectory_value")
            End If


            Me.Invoke(New UiCallback(AddressOf StatusLabelSetText), "So Far So Good")


            Dim dosizemb As Long = 0
            ' The count is kept only in dosizemb. A missing or unreadable directory leaves it at
            ' 0.
            Try
                dosizemb += My.Computer.FileSystem.GetFiles(
                                   sourcedirectory,
                                   FileIO.SearchOption.SearchAllSubDirectories,
                                   "*").Count
            Catch ex As Exception
            End Try

            ' Each file under the directory and its subfolders is passed to
            ' FileProgressLabelSetText. A listing error stops this silently.
            Try
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                                      sourcedirectory,
                                      FileIO.SearchOption.SearchAllSubDirectories,
                                      "*")


                Me.Invoke(New UiCallback(AddressOf FileProgressLabelSetText), foundFile)

            Next
            Catch ex As Exception
            End Try

            ' Reads whatever _backup2EundeListBox holds at this point. Each entry gets work paths
            ' in compressed\ and parked\, keyed by file name only, and both folders are created on
            ' demand.
            For j3 = 0 To Me._backup2EundeListBox.Items.Count - 1 Step 1


                filename = Me._backup2EundeListBox.Items.Item(j3).ToString()
                flocal = path & "compressed\" & System.IO.Path.GetFileName(filename)
                flocal_zwischengeparkt = path & "parked\" & System.IO.Path.GetFileName(filename)
                If Not System.IO.Directory.Exists(path & "compressed\") Then
                    Directory.CreateDirectory(path & "compressed\")
                End If
                If Not System.IO.Directory.Exists(path & "parked\") Then
                    Directory.CreateDirectory(path & "parked\")
                End If
                ' Readable files are processed in place. All others go through the file exchange
                ' in the Else branch.
                If PathAccessible(filename) Then
                    ' Zips into compressed\name.zip. Afterwards filename and flocal both name that
                    ' zip, so the encryption calls get it as source and destination.
                    If cb_use_compresseddirectory_value Then
                        Dim zip1 As New ZipFile()
                        Try
                            zip1.AddFile(filename)
                            zip1.Save(flocal & ".zip")
                        Finally
                            CType(zip1, IDisposable).Dispose()
                        End Try
                        filename = flocal & ".zip"
                        flocal = flocal & ".zip"
                    End If
                    Application.DoEvents()
                    ' The flags are checked independently, in the order Rijndael, DES, RC2,
                    ' TripleDES. Several flags set means several EncryptFile calls on the same
                    ' paths.
                    If ziplogic Then
                        Dim compressor As New FileEncryptor()
                        If cb_logic_nicht_komprimierte_daten_value Then

                            compressor.EncryptFile(filename, flocal, date_directory_value, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If

                        If cb_logic_schlecht_komprimierte_daten_value Then

                            compressor.EncryptFile(filename, flocal, date_directory_value, FileEncryptor.EncryptionMode.DES, 4096)
                        End If

                        If cb_logic_gut_komprimierte_daten_value Then

                            compressor.EncryptFile(filename, flocal, date_directory_value, FileEncryptor.EncryptionMode.RC2, 4096)
                        End If

                        If cb_logic_sehr_gut_komprimierte_daten_value Then

                            compressor.EncryptFile(filename, flocal, date_directory_value, FileEncryptor.EncryptionMode.TripleDES, 4096)
                        End If
                        Application.DoEvents()
                    Else
                        ' Without encryption, a zip is renamed with the .BAKUPX suffix and
                        ' uploaded under that name; if the rename fails, flocal keeps the .zip
                        ' path. Without compression, flocal is the original file.
                        If cb_use_compresseddirectory_value Then
                            Try
                                Rename(filename, filename & ".BAKUPX")
                                flocal = filename & ".BAKUPX"
                            Catch ex As Exception

                            End Try
                        Else
                            flocal = filename
                        End If

                    End If


                Else
                    System.Threading.Thread.Sleep(509)

                    ' If ReadCounter returns 1, a status text is shown once. The worker then
                    ' blocks, rechecking every 2971 ms, with no timeout.
                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf Label4SetText), "FTP Daten werden übertragen")
                        While ReadCounter() = 1
                            System.Threading.Thread.Sleep(2971)
                        End While
                    End If

                    LogToDatabase("Backup wird gestartet")

                    'refreshstring einsetzen:


                    Dim tmp1 As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not tmp1.EndsWith("\") Then
                        tmp1 += "\"
                    End If

                    ' LastFileWebFTPData.txt in the common application data folder gets the source
                    ' path and the parked\ target path on two lines. LastFileResumeString.txt is
                    ' then polled each second until the text before the first "___SPLITTHIS___"
                    ' equals "1000whilebreak".
                    refreshstring = tmp1 & "LastFileWebFTPData.txt"

                    Dim writer9 As New StreamWriter(refreshstring, False)

                    writer9.WriteLine(filename)
                    writer9.WriteLine(flocal_zwischengeparkt)

                    writer9.Close()
                    refreshstring = (tmp1 & "LastFileResumeString.txt")
                    fium = String.Empty

                    Try
                        ' There is no inner Try, so the first failed read, such as a missing
                        ' resume file, leaves the loop through the outer Catch. It shows a message
                        ' box, and processing continues without the marker.
                        While (Not (fium = "1000whilebreak"))

                            Dim reader99 As New StreamReader(refreshstring)
                            Dim data99 As String = reader99.ReadToEnd()
                            Dim words99 As String() = Split(data99, "___SPLITTHIS___")
                            fium = words99(0)
                            reader99.Close()

                            Application.DoEvents()
                            Thread.Sleep(1000)
                        End While
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                    Application.DoEvents()

                    ' Overwrites the resume file with a fixed value, so the marker found for this
                    ' file cannot release the wait for the next one.
                    writer9 = New StreamWriter(refreshstring, False)

                    writer9.WriteLine("423143274")
                    writer9.Close()

                    LogToDatabase(0)
                    Application.DoEvents()
                    ' From here on the parked copy is read. With compression it is zipped under an
                    ' entry named after the full original path, the unzipped copy is deleted, and
                    ' both names gain .zip.
                    If cb_use_compresseddirectory_value Then
                        Dim zip1 As New ZipFile()
                        Try
                            zip1.AddFile(flocal_zwischengeparkt).FileName = Me._backup2EundeListBox.Items.Item(j3).ToString()
                            zip1.Save(flocal_zwischengeparkt & ".zip")
                        Finally
                            CType(zip1, IDisposable).Dispose()
                        End Try
                        Try
                            System.IO.File.Delete(flocal_zwischengeparkt)
                        Catch ex As Exception

                        End Try
                        flocal += (".zip")
                        flocal_zwischengeparkt += (".zip")
                        Application.DoEvents()
                    End If


                    If ziplogic Then


                        Dim awz As New FileEncryptor()
                        If cb_logic_nicht_komprimierte_daten_value Then

                            awz.EncryptFile(flocal_zwischengeparkt, flocal, date_directory_value, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If

                        If cb_logic_schlecht_komprimierte_daten_value Then

                            awz.EncryptFile(flocal_zwischengeparkt, flocal, date_directory_value, FileEncryptor.EncryptionMode.DES, 4096)
                        End If

                        If cb_logic_gut_komprimierte_daten_value Then

                            awz.EncryptFile(flocal_zwischengeparkt, flocal, date_directory_value, FileEncryptor.EncryptionMode.RC2, 4096)
                        End If

                        If cb_logic_sehr_gut_komprimierte_daten_value Then

                            awz.EncryptFile(flocal_zwischengeparkt, flocal, date_directory_value, FileEncryptor.EncryptionMode.TripleDES, 4096)
                        End If
                        Application.DoEvents()
                    Else

                        ' Without encryption, the parked file, zipped or not, is uploaded.
                        flocal = flocal_zwischengeparkt


                    End If


                End If


                ' f keeps the entry's original path. dename drops the first three characters
                ' (C:\Data\a.txt gives Data/a.txt) and is used only for directory entries.
                f = Me._backup2EundeListBox.Items.Item(j3).ToString



                'current directory raus:
                dename = f.Remove(0, 3)

                dename = (dename.Replace("\", "/"))

                Application.DoEvents()


                Try

                    Application.DoEvents()

                    If My.Computer.FileSystem.FileExists(Me._backup2EundeListBox.Items.Item(j3)) Then


                        Try

                            ' C:\Data\Sub\a.txt becomes C:\Data\Sub, then C:/Data/Sub, then
                            ' /Data/Sub after dropping two characters. With the prefix this gives
                            ' "/<stamp>/Data/Sub", or just /Data/Sub when separate directories are
                            ' off.
                            folder = f.Remove(f.LastIndexOf("\"))

                            folder = (folder.Replace("\", "/"))
                            folder = folder.Remove(0, 2)


                            'here we check for directory creation:
                            Try
                                ' CreateFolder errors are ignored, because a failing upload
                                ' reports its own error. firstlast advances only after a
                                ' successful upload.
                                If Not (firstlast = folder) Then
                                    objStorage.CreateFolder("" & sqlstring & folder)
                                End If
                            Catch ex As Exception

                            End Try

                            objStorage.UploadFile(flocal, "" & sqlstring & folder)
                            firstlast = folder
                            Me.Invoke(New UiCallback(AddressOf Label4SetText), "Die Datei: " & f)


                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf Label4SetText), "FEHLER")

                        End Try

                    End If

                    ' A directory entry only creates the folder prefix + "/" + the drive-less
                    ' path, e.g. /Data/Sub with an empty prefix. Nothing is uploaded for it.
                    If My.Computer.FileSystem.DirectoryExists(Me._backup2EundeListBox.Items.Item(j3)) Then

                        Try

                            dename = (dename.Replace("\", "/"))
                            objStorage.CreateFolder("" & sqlstring & "/" & dename)
                            Me.Invoke(New UiCallback(AddressOf Label4SetText), "/" & dename & " wird erstellt.")

                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf Label4SetText), "Verzeichnis FEHLER")

                        End Try

                    End If

                Catch ex As Exception
                    Me.Invoke(New UiCallback(AddressOf Label4SetText), "FEHLER: " & ex.Message)

                End Try
                ' Cleanup runs after each entry, uploaded or not, with errors ignored: the
                ' encrypted output, the parked copy and, under compression, the zip or renamed
                ' file. The original stays because flocal names it only when both switches are
                ' off.
                If ziplogic Then
                    Try
                        System.IO.File.Delete(flocal)
                    Catch ex As Exception

                    End Try
                End If


                Try

                    System.IO.File.Delete(flocal_zwischengeparkt)

                Catch ex As Exception

                End Try

                If cb_use_compresseddirectory_value Then
                    Try

                        System.IO.File.Delete(flocal)

                    Catch ex As Exception

                    End Try
                End If

            Next
        End While
        ' Closing conn ends the source directory reader. The storage session is closed once, after
        ' all directories.
        conn.Close()
        objStorage.Close()
        Me.Invoke(New UiCallback(AddressOf Label13SetText), "So Far So Good")
        Dim putnotificationsbool As Boolean = False
        Dim putdatastatsftp As Boolean = False
        Dim notificationsdirectory As String = String.Empty
        Dim notificationstoken As String = String.Empty
        Dim notificationstoken_post As String = String.Empty
        Dim notificationstag_post As String = String.Empty
        ' A read failure here shows a message box and leaves both switches False, so no request is
        ' sent.
        Try
            connection.Open()
            sql = "SELECT put_notifications_bool,put_data_ftp,notifications_directory,notifications_token,notifications_token_post,notifications_tag_post FROM settings"
            command = New SqlCeCommand(sql, connection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read()
                If (Not IsDBNull(reader("put_notifications_bool"))) Then
                    putnotificationsbool = reader("put_notifications_bool")
                End If
                If (Not IsDBNull(reader("put_data_ftp"))) Then
                    putdatastatsftp = reader("put_data_ftp")
                End If
                If (Not IsDBNull(reader("notifications_directory"))) Then
                    notificationsdirectory = reader("notifications_directory")
                End If
                If (Not IsDBNull(reader("notifications_token"))) Then
                    notificationstoken = reader("notifications_token")
                End If
                If (Not IsDBNull(reader("notifications_token_post"))) Then
                    notificationstoken_post = reader("notifications_token_post")
                End If
                If (Not IsDBNull(reader("notifications_tag_post"))) Then
                    notificationstag_post = reader("notifications_tag_post")
                End If
            End While
            reader.Close()
            connection.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Both requests are GETs whose responses are not used further, and they run outside any
        ' Try, so a network error propagates out of the handler and skips the pause. The stats
        ' request sends notifications_token, notifications_token_post and notifications_tag_post
        ' as token, tag and version.
        If putnotificationsbool Then
            Dim objWC_notes As New System.Net.WebClient()
            Dim response_notes As String
            response_notes = objWC_notes.DownloadString("http://notify.example/splitfiles.php?files=" & notificationsdirectory)
        End If

        If putdatastatsftp Then
            Dim objWC_data As New System.Net.WebClient()
            Dim response_data As String
            response_data = objWC_data.DownloadString("http://stats.example/SYLERIX_Back-Up/softwareversion.php?token=" & notificationstoken & "&tag=" & notificationstoken_post & "&status=success&version=" & notificationstag_post)
        End If


        ' Keeps the worker busy a further minute before it completes.
        Threading.Thread.Sleep(60000)

    End Sub
End Class
