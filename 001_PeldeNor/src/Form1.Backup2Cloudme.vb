Imports Ionic.Zip
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports System.Reflection
Imports System.IO
Imports System.Threading
Imports System.Data.SqlServerCe
Partial Public Class Form1


    ''' <summary>
    ''' Copies the checkbox state into CloudmeEnabled on every change, so the flag follows the box
    ''' in both directions.
    ''' </summary>
    Private Sub OptionCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cloudmeCheckBox.CheckedChanged
        If _cloudmeCheckBox.Checked = True Then
            CloudmeEnabled = True
        Else
            CloudmeEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker's thread, so every change to labels, status text or the log
    ''' goes through Invoke. It then reads its settings from Backupdatenbank.sdf in the folder
    ''' datenbankpfad, uploads every file under each configured root to CloudMe, and afterwards
    ''' calls the configured web addresses.
    ''' </summary>
    Private Sub RunBackupWork2(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _backup2CloudmeWorker.DoWork
        Invoke(New UiCallback(AddressOf SetStatus), "Sichern")

        ' Both connections open the same database. sqlce2 stays open while the root rows are read
        ' (from 598 to 871), so the other settings reads use sqlce1.
        Dim sqlce1 As SqlCeConnection = New SqlCeConnection("Data Source=" & datenbankpfad & "\Backupdatenbank.sdf")
        Dim sqlce2 As SqlCeConnection = New SqlCeConnection("Data Source=" & datenbankpfad & "\Backupdatenbank.sdf")
        Dim ubertest2 As String = String.Empty
        Dim buttest As String = String.Empty
        Dim zieldir As String = String.Empty
        Dim sharepointecht As Boolean = False
        Dim awsecht As Boolean = False
        Dim ftpecht As Boolean = False
        Dim dropboxecht As Boolean = False
        Dim verschluesselungscode As String = String.Empty
        Dim anbieterpasswort As String = String.Empty
        Dim anbietername As String = String.Empty
        Dim verschluesseln As Boolean = False
        Dim selected As String = String.Empty
        Dim selectedzielpfad As String = String.Empty
        Dim programmpfad As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
        If Not programmpfad.EndsWith("\") Then programmpfad += "\"
        Dim googledata As String = String.Empty
        Application.DoEvents()
        Dim komprimieren As Boolean = False
        Dim anmeldeinformation As GenericNetworkCredentials
        Dim zielarchiv As String
        Try

            ' When several rows exist, the last row's non-null values win, because each row
            ' overwrites the variables. If the read fails, a message box is shown and the defaults
            ' stay in force: no encryption, no compression and no cipher flag.
            Dim befehlstring As String = "select verschluesseln,passwort,sharepoint,aws,ftp,dropbox,komprimieren from datengeschwindigkeit"
            sqlce1.Open()
            Dim msqlcommand As SqlCeCommand = New SqlCeCommand(befehlstring, sqlce1)


            Dim msqldr As SqlCeDataReader

            msqlcommand.ExecuteNonQuery()

            msqldr = msqlcommand.ExecuteReader()
            While msqldr.Read()
                If Not IsDBNull(msqldr("verschluesseln")) Then
                    verschluesseln = CBool(msqldr("verschluesseln"))
                End If

                If Not IsDBNull(msqldr("passwort")) Then
                    verschluesselungscode = CStr(msqldr("passwort"))

                End If
                If Not IsDBNull(msqldr("sharepoint")) Then
                    sharepointecht = CBool(msqldr("sharepoint"))
                End If

                If Not IsDBNull(msqldr("aws")) Then
                    awsecht = CBool(msqldr("aws"))
                End If
                If Not IsDBNull(msqldr("ftp")) Then
                    ftpecht = CBool(msqldr("ftp"))
                End If
                If Not IsDBNull(msqldr("dropbox")) Then
                    dropboxecht = CBool(msqldr("dropbox"))
                End If
                If Not IsDBNull(msqldr("komprimieren")) Then
                    komprimieren = CBool(msqldr("komprimieren"))
                End If
            End While

            msqldr.Close()
            sqlce1.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try


            ' The CloudMe login (user name and password) comes from the ftpdaten table, with the
            ' same last-row-wins rule as above.
            Dim befehlstring2 As String = "select benutzername,passwort from ftpdaten"
            sqlce1.Open()
            Dim msqlcommand2 As SqlCeCommand = New SqlCeCommand(befehlstring2, sqlce1)

            Dim msqldr2 As SqlCeDataReader

            msqlcommand2.ExecuteNonQuery()
            msqldr2 = msqlcommand2.ExecuteReader()
            While msqldr2.Read()
                If Not IsDBNull(msqldr2("passwort")) Then
                    anbieterpasswort = CStr(msqldr2("passwort"))
                End If
                If Not IsDBNull(msqldr2("benutzername")) Then
                    anbietername = CStr(msqldr2("benutzername"))
                End If
            End While

            msqldr2.Close()
            sqlce1.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' The timestamp becomes a folder prefix. Colons turn into dots and the space between date
        ' and time into a hyphen, so the name holds no colon; for example a time part 13:45:10
        ' becomes 13.45.10.
        Dim time As String
        time = Now
        time = time.Replace(":", ".")
        time = "backup" + time.Replace(" ", "-")
        Dim anzeige As Boolean = False
        ' Unlike the reads above, this one has no Try. A failure here ends DoWork with the
        ' exception, which BackgroundWorker passes on to RunWorkerCompleted.
        sqlce2.Open()
        Dim befehlstringallgemein As String = "select anzeige from allgemein"
        Dim sqlcommand As SqlCeCommand = New SqlCeCommand(befehlstringallgemein, sqlce2)
        Dim sqldr As SqlCeDataReader

        sqlcommand.ExecuteNonQuery()

        sqldr = sqlcommand.ExecuteReader()
        While sqldr.Read()
            If Not IsDBNull(sqldr("anzeige")) Then
                anzeige = CBool(sqldr("anzeige"))
            End If
        End While

        ' With anzeige off, the prefix is empty, so each run uploads into the same folders
        ' directly under swxftpbackup/.
        If anzeige = False Then
            time = String.Empty
        End If
        sqlce2.Close()

        Dim s3 As CloudStorage = New CloudStorage
        anmeldeinformation = New StorageProvider.GenericNetworkCredentials
        anmeldeinformation.UserName = anbietername
        anmeldeinformation.Password = anbieterpasswort
        ' SharpBox builds the CloudMe configuration from the user name and password alone.
        Dim config = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.CloudMe, anmeldeinformation)

        ' If login fails, the run stops here, before any file is staged or uploaded, and only the
        ' log and status show it.
        Try
            s3.Open(config, anmeldeinformation)
        Catch ex As Exception
            Invoke(New UiCallback(AddressOf AddLogLine), "Not logged in")
            Invoke(New UiCallback(AddressOf SetStatus), "Done")
            Exit Sub
        End Try
        Dim reservearchiv As String = String.Empty
        Dim dateianzahl As Long
        Dim sqlcommand2 As SqlCeCommand
        Dim befehlstring3 As String
        ' Each row names one root folder to back up. The reader stays open across the whole loop
        ' below, and only closing sqlce2 releases it.
        befehlstring3 = "select auswahltext,googlecloud from combobox where auswahltext is not null"
        sqlce2.Open()

        sqlcommand2 = New SqlCeCommand(befehlstring3, sqlce2)
        sqldr = sqlcommand2.ExecuteReader

        While sqldr.Read()
            If (Not IsDBNull(sqldr("auswahltext"))) Then
                googledata = CStr(sqldr("auswahltext"))
            End If
            Invoke(New UiCallback(AddressOf SetProgressStatus), "Done")
            ' The list box is cleared for every root row, so it holds only the files of the
            ' current root.
            Invoke(New MethodInvoker(Sub() _backup2CloudmeListBox.Items.Clear()))
            dateianzahl = 0
            Try
                dateianzahl += My.Computer.FileSystem.GetFiles(googledata, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*").Count
            Catch ex As Exception

            End Try


            Try
            ' Invoke waits until AddFileLine has run on the UI thread, so the items are in the
            ' list before the loop at 625 reads them. Any exception ends the listing for this root
            ' without a message, keeping what was already added.
            For Each datei As String In My.Computer.FileSystem.GetFiles(googledata, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*")
                Invoke(New UiCallback(AddressOf AddFileLine), datei)

            Next
            Catch ex As Exception
            End Try

            For wert = 0 To _backup2CloudmeListBox.Items.Count - 1 Step +1

                selected = _backup2CloudmeListBox.Items(wert).ToString


                ' Staging paths use only the file name, so files with the same name from different
                ' folders reuse one staging path in turn. Each staged file is deleted at the end
                ' of its own iteration (844-861).
                selectedzielpfad = programmpfad + "\tempOutput\" + Path.GetFileName(selected)
                zielarchiv = programmpfad + "\tempOutput_Zip\" + Path.GetFileName(selected)

                If (Not (System.IO.Directory.Exists((programmpfad + "\tempOutput\")))) Then
                    System.IO.Directory.CreateDirectory((programmpfad + "\tempOutput\"))
                End If
                If (Not (System.IO.Directory.Exists((programmpfad + "\tempOutput_Zip\")))) Then
                    System.IO.Directory.CreateDirectory((programmpfad + "\tempOutput_Zip\"))
                End If

                ' When PathAccessible returns true, the file is staged directly here. Otherwise
                ' the else branch hands it off through files in the common application data
                ' folder.
                If PathAccessible(selected) Then


                    If komprimieren Then
                        Using zip As ZipFile = New ZipFile

                            zip.AddFile(selected)

                            ' The zip lands in tempOutput as name.zip, and from here on both
                            ' selected and selectedzielpfad point at it.
                            zip.Save(selectedzielpfad & ".zip")
                        End Using


                        selected = selectedzielpfad & ".zip"
                        selectedzielpfad = selectedzielpfad + ".zip"

                    End If
                    Application.DoEvents()
                    ' The cipher follows the provider flags. Rc2 maps to RC2 with a 128-bit key,
                    ' Aes falls to FileEncryptor's AES-256 default, Des maps to DES, and TripleDes
                    ' to TripleDES. If several flags are set, each call runs in turn. When source
                    ' and target differ, each call rewrites the target from the same source, so
                    ' the last set flag decides. After compression, source and target are the same
                    ' zip, so each call encrypts the previous result in place and the layers
                    ' stack.
                    If verschluesseln = True Then

                        Dim kl1 As New FileEncryptor
                        If sharepointecht = True Then
                            kl1.FileEncrypt(selected, selectedzielpfad, verschluesselungscode, FileEncryptor.EncryptionMode.Rc2, 1024 * 4)
                        End If

                        If awsecht = True Then
                            kl1.FileEncrypt(selected, selectedzielpfad, verschluesselungscode, FileEncryptor.EncryptionMode.Aes, 1024 * 4)
                        End If
                        If ftpecht = True Then
                            kl1.FileEncrypt(selected, selectedzielpfad, verschluesselungscode, FileEncryptor.EncryptionMode.Des, 1024 * 4)
                        End If

                        If dropboxecht = True Then
                            kl1.FileEncrypt(selected, selectedzielpfad, verschluesselungscode, FileEncryptor.EncryptionMode.TripleDes, 1024 * 4)
                        End If


                        Application.DoEvents()

                    Else
                        If komprimieren = True Then
                            Try
                                ' The compressed but unencrypted zip is renamed to name.zip.bak,
                                ' and that file is what gets uploaded.
                                Rename(selected, selected + ".bak")
                                selectedzielpfad = selected + ".bak"
                            Catch ex As Exception

                            End Try

                        Else
                            ' Without compression or encryption, the original file itself is
                            ' uploaded. Because both flags are off, the cleanup at 844-861 never
                            ' deletes it.
                            selectedzielpfad = selected

                        End If
                    End If


                Else


                    Thread.Sleep(509)
                    ' Polls until ReadCounter no longer returns 1, checking at a fixed interval.
                    If ReadCounter() = 1 Then
                        Invoke(New UiCallback(AddressOf AddLogLine), "File is beeing changed")
                        Do While ReadCounter() = 1
                            Thread.Sleep(2971)
                        Loop
                    End If

                    LogToDatabase("Sichern")
                    Invoke(New MethodInvoker(Sub() _cloudmeInfoLabel.ForeColor = Color.Blue))
                    Dim pfad As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
                    If Not pfad.EndsWith("\") Then pfad += "\"
                    ' Writes two lines to singleswitchbackup.txt, overwriting it: the source path,
                    ' then the path where the staged copy is expected (zielarchiv in
                    ' tempOutput_Zip).
                    Dim pfad1 As String = pfad + "singleswitchbackup.txt"
                    Dim _writer As New System.IO.StreamWriter(pfad1, False)

                    _writer.WriteLine(selected)

                    _writer.WriteLine(zielarchiv)


                    _writer.Close()

                    pfad1 = pfad + "done.txt"
                    Dim tempstring As String = String.Empty

                    Try
                        ' This loop ends only when the first line of done.txt reads 2. Nothing in
                        ' this method writes that value, so it waits, checking once a second, for
                        ' whatever else writes the file. A read error (file missing or locked) is
                        ' ignored and retried on the next pass.
                        Do Until tempstring = "2"
                            Try
                                Dim _reader5 As New System.IO.StreamReader(pfad1)
                                Dim inhalt As String = _reader5.ReadToEnd
                                Dim einlesungarray() As String = Split(inhalt, vbCrLf)
                                tempstring = einlesungarray(0)
                                _reader5.Close()
                            Catch
                            End Try
                            System.Windows.Forms.Application.DoEvents()
                            System.Threading.Thread.Sleep(1000)
                        Loop
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                    Application.DoEvents()

                    ' Blanking done.txt makes the next handoff wait again for a fresh 2.
                    _writer = New System.IO.StreamWriter(pfad1, False)
                    _writer.WriteLine("")

                    _writer.Close()
                    Invoke(New MethodInvoker(Sub() _cloudmeInfoLabel.ForeColor = Color.Black))
                    LogToDatabase(0)

                    Application.DoEvents()


                    If komprimieren = True Then
                        Using zip As ZipFile = New ZipFile
                            ' The zip entry is named after the original path from the list, not
                            ' the staging path. Afterwards the unzipped staged copy is deleted,
                            ' and both paths gain .zip.
                            zip.AddFile(zielarchiv).FileName = _backup2CloudmeListBox.Items(wert).ToString
                            zip.Save(zielarchiv + ".zip")
                        End Using
                        Try
                            System.IO.File.Delete(zielarchiv)
                        Catch ex As Exception

                        End Try
                        selectedzielpfad += ".zip"
                        zielarchiv += ".zip"
                        Application.DoEvents()
                    End If
                    ' Encryption reads the zip (or the plain copy) from tempOutput_Zip and writes
                    ' the result into tempOutput, with the same flag-to-cipher mapping as at 657.
                    ' Without encryption, the tempOutput_Zip file itself is uploaded.
                    If verschluesseln = True Then
                        Dim kl1 As New FileEncryptor

                        If sharepointecht = True Then
                            kl1.FileEncrypt(zielarchiv, selectedzielpfad, verschluesselungscode, FileEncryptor.EncryptionMode.Rc2, 1024 * 4)
                        End If

                        If awsecht = True Then
                            kl1.FileEncrypt(zielarchiv, selectedzielpfad, verschluesselungscode, FileEncryptor.EncryptionMode.Aes, 1024 * 4)
                        End If
                        If ftpecht = True Then
                            kl1.FileEncrypt(zielarchiv, selectedzielpfad, verschluesselungscode, FileEncryptor.EncryptionMode.Des, 1024 * 4)
                        End If

                        If dropboxecht = True Then
                            kl1.FileEncrypt(zielarchiv, selectedzielpfad, verschluesselungscode, FileEncryptor.EncryptionMode.TripleDes, 1024 * 4)
                        End If

                        Application.DoEvents()
                    Else
                        selectedzielpfad = zielarchiv
                    End If


                End If


                zieldir = _backup2CloudmeListBox.Items(wert).ToString

                ' Drops the first three characters (the drive prefix) and switches to forward
                ' slashes, so C:\Data\a.txt gives Data/a.txt.
                buttest = zieldir.Remove(0, 3)
                buttest = buttest.Replace("\", "/")

                Application.DoEvents()
                Try
                    Application.DoEvents()
                    ' Uploads happen only for list items that exist as files. The upload reads
                    ' from selectedzielpfad, the staged or original path chosen above.
                    If My.Computer.FileSystem.FileExists(CStr(_backup2CloudmeListBox.Items(wert))) = True Then
                        Try

                            ' Builds the remote folder from the item's directory. For
                            ' C:\Data\a.txt, cutting at the last backslash gives C:\Data, the
                            ' slash swap gives C:/Data, and dropping two characters gives /Data.
                            ' For a file in the drive root, such as C:\a.txt, the result is empty,
                            ' so the file goes straight into swxftpbackup/ plus the prefix.
                            ubertest2 = zieldir.Remove((zieldir.LastIndexOf("\")))

                            ubertest2 = ubertest2.Replace("\", "/")

                            ubertest2 = ubertest2.Remove(0, 2)

                            Try
                                ' The folder is created only when the directory differs from the
                                ' previous upload's. A failure here, for example because the
                                ' folder already exists, is ignored, and the upload is still
                                ' tried.
                                If Not reservearchiv = ubertest2 Then
                                    s3.CreateFolder("swxftpbackup/" & time + ubertest2)
                                End If
                            Catch ex As Exception

                            End Try


                            s3.UploadFile(selectedzielpfad, "swxftpbackup/" & time & ubertest2)

                            ' Remembered only after a successful upload, so a failed upload makes
                            ' the next file in the same folder try CreateFolder again.
                            reservearchiv = ubertest2

                            Invoke(New UiCallback(AddressOf AddLogLine), "Uploading: " & zieldir)

                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AddLogLine), "Error uploading")
                        End Try
                    End If
                    ' Creates a folder for list items that are directories, using the drive-less
                    ' path with a backup prefix.
                    If My.Computer.FileSystem.DirectoryExists(CStr(_backup2CloudmeListBox.Items(wert))) = True Then
                        Try
                            buttest = buttest.Replace("\", "/")
                            s3.CreateFolder("swxftpbackup/" & time & "backup" & buttest)
                            Invoke(New UiCallback(AddressOf AddLogLine), "backup" & buttest & "/")
                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AddLogLine), "Error creating Folder")
                        End Try
                    End If


                Catch ex As Exception

                    Invoke(New UiCallback(AddressOf AddLogLine), "Error: " & ex.Message())

                End Try
                ' Removes the staged files of this item. With encryption, selectedzielpfad is the
                ' encrypted copy; the tempOutput_Zip copy is always removed if it exists; with
                ' compression, the zip or .zip.bak is removed. Errors such as a missing file are
                ' ignored.
                If verschluesseln = True Then
                    Try
                        IO.File.Delete(selectedzielpfad)
                    Catch ex As Exception

                    End Try
                End If
                Try
                    IO.File.Delete(zielarchiv)
                Catch ex As Exception

                End Try
                If komprimieren = True Then
                    Try
                        IO.File.Delete(selectedzielpfad)
                    Catch ex As Exception

                    End Try
                End If


            Next


        End While


        ' Closing sqlce2 also releases the reader still open over the root rows.
        sqlce2.Close()
        s3.Close()
        Invoke(New UiCallback(AddressOf SetStatus), "Done")
        Dim usedriveauswahl As Boolean = False
        Dim useservertwoauswahl As Boolean = False
        Dim benutzername As String = String.Empty
        Dim server2adresse As String = String.Empty
        Dim userservertwopasswort As String = String.Empty
        Dim benutzernameserver2 As String = String.Empty
        Try
            sqlce1.Open()

            Dim befehlstring4 As String
            ' The upload table supplies two optional web addresses that are called after the
            ' backup.
            befehlstring4 = "select usesystempath,usesecondserver,userpath,USERSERVER2,servertwopasswort,username2ndserver,usersystempath from upload"


            sqlcommand = New SqlCeCommand(befehlstring4, sqlce1)

            sqlcommand.ExecuteNonQuery()
            sqldr = sqlcommand.ExecuteReader

            While sqldr.Read()
                If (Not IsDBNull(sqldr("usesystempath"))) Then
                    usedriveauswahl = CBool(sqldr("usesystempath"))
                End If
                If (Not IsDBNull(sqldr("usesecondserver"))) Then
                    useservertwoauswahl = CBool(sqldr("usesecondserver"))
                End If
                If (Not IsDBNull(sqldr("userpath"))) Then
                    benutzername = CStr(sqldr("userpath"))
                End If
                If (Not IsDBNull(sqldr("USERSERVER2"))) Then
                    server2adresse = CStr(sqldr("USERSERVER2"))
                End If
                If (Not IsDBNull(sqldr("servertwopasswort"))) Then
                    userservertwopasswort = CStr(sqldr("servertwopasswort"))
                End If
                If (Not IsDBNull(sqldr("username2ndserver"))) Then
                    benutzernameserver2 = CStr(sqldr("username2ndserver"))
                End If
            End While

            sqldr.Close()
            sqlce1.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        'weiterleitung server
        If usedriveauswahl Then
            ' With usesystempath set, sends a GET request to the address stored in userpath. An
            ' exception here is not caught in this method.
            Dim client As New System.Net.WebClient
            Dim antwort As String = client.DownloadString("" & benutzername)
        End If
        If useservertwoauswahl Then
            ' The second address is built by joining the server address, password and user name
            ' with nothing between them, so any separators must already be part of the stored
            ' values.
            Dim client2 As New System.Net.WebClient
            Dim antwort2 As String = client2.DownloadString("" & server2adresse & "" & userservertwopasswort & "" & benutzernameserver2)
        End If
        ' Holds the worker for a minute before DoWork returns, so RunWorkerCompleted runs only
        ' after that delay.
        Thread.Sleep(60000)
    End Sub
End Class
