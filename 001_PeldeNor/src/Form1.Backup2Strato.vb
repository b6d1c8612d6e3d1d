' Runs a background backup job that reads its settings from a SQL Server Compact database, signs
' in to cloud storage through SharpBox with the HiDrive configuration, and uploads the files found
' under each configured source folder. Each file is staged in one of two working folders beside
' the executable. A readable file is optionally zipped and encrypted right away. A file that can't
' be accessed is handed off by writing a request file into the common application data folder and
' polling a reply file until it signals completion. The file list for each folder goes into the UI
' list box on the UI thread through Invoke, and the worker then reads it back item by item. After
' the uploads, optional notification settings trigger web requests whose replies are discarded.
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Threading
Imports sc = Starksoft.Net.Ftp
Imports System.Threading.Thread
Imports System.Drawing.Color
Imports Ionic.Zip
Imports System.Reflection
Imports System.Net
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Only mirrors the check box state into IsOptionChecked; RunBackup13 does not read that value.
    ''' </summary>
    Private Sub OnCheckBoxCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _stratoCheckBox.CheckedChanged
        If _stratoCheckBox.Checked = True Then
            IsOptionChecked = True
        Else
            IsOptionChecked = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker thread, so each status, log or list box change is marshalled to
    ''' the UI thread with Invoke rather than touching controls directly.
    ''' </summary>
    Private Sub RunBackup13(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _backup2StratoWorker.DoWork
        Me.Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896936294)})
        Dim verbindung As SqlCeConnection = New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        ' verbinung keeps the source-folder reader open across the whole upload loop, so it is
        ' kept apart from verbindung, which is opened and closed around each settings read.
        Dim verbinung As SqlCeConnection = New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Dim ausfuehren As SqlCeCommand
        Dim quellpfad As String = String.Empty
        Dim quellpfad1 As String = String.Empty
        Dim zielpfad As String = String.Empty
        Dim zielpfadtemp As String = String.Empty
        Dim quelldateiname As String = String.Empty
        Dim zielpfadname As String = String.Empty
        Dim TessDiff As Boolean = False
        Dim Tessmir As Boolean = False
        Dim TessIncr As Boolean = False
        Dim ZipAes As Boolean = False
        Dim Passwort4 As String = String.Empty
        Dim Kennwort33 As String = String.Empty
        Dim Benutzername33 As String = String.Empty
        Dim FTPaktiv As Boolean = False
        Dim Dateifinal As String = String.Empty
        Dim CBpfad As String = String.Empty
        Dim Dateiname As String
        Dim sqlquery1 As String
        Dim sqlquery2 As String
        Dim sqlquery8 As String
        Dim sqlquery9 As String
        ' The executable's folder is made to end with the separator string, so the subfolder names
        ' appended later form valid paths no matter how the folder was reported.
        Dim pfad As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
        If Not pfad.EndsWith(StringResolver.ResolveString(-896954364)) Then
            pfad += StringResolver.ResolveString(-896954364)
        End If
        Dim zippfad3 As String = pfad & StringResolver.ResolveString(-896957049)
        Dim pfadergebniss8 As String = String.Empty
        Application.DoEvents()
        Dim TessFull As Boolean
        TessFull = False
        ' If the settings read fails, the job stops before it uploads anything, as at a failed
        ' login. If several rows are read, the last row's values win. A NULL column keeps the
        ' earlier value.
        Try
            sqlquery2 = StringResolver.ResolveString(-896957758)
            verbindung.Open()
            Dim befehl2 As SqlCeCommand = New SqlCeCommand(sqlquery2, verbindung)
            befehl2.ExecuteNonQuery()
            Dim reader2 As SqlCeDataReader = befehl2.ExecuteReader
            While reader2.Read()
                If Not IsDBNull(reader2.Item(StringResolver.ResolveString(-896928652))) Then
                    FTPaktiv = reader2.Item(StringResolver.ResolveString(-896928652))
                End If
                If Not IsDBNull(reader2.Item(StringResolver.ResolveString(-896927987))) Then
                    Passwort4 = reader2.Item(StringResolver.ResolveString(-896927987))
                End If
                If Not IsDBNull(reader2.Item(StringResolver.ResolveString(-896927950))) Then
                    TessDiff = reader2.Item(StringResolver.ResolveString(-896927950))
                End If
                If Not IsDBNull(reader2.Item(StringResolver.ResolveString(-896927964))) Then
                    Tessmir = reader2.Item(StringResolver.ResolveString(-896927964))
                End If
                If Not IsDBNull(reader2.Item(StringResolver.ResolveString(-896928537))) Then
                    TessIncr = reader2.Item(StringResolver.ResolveString(-896928537))
                End If
                If Not IsDBNull(reader2.Item(StringResolver.ResolveString(-896927954))) Then
                    ZipAes = reader2.Item(StringResolver.ResolveString(-896927954))
                End If
                If Not IsDBNull(reader2.Item(StringResolver.ResolveString(-896927920))) Then
                    TessFull = reader2.Item(StringResolver.ResolveString(-896927920))
                End If
            End While
            reader2.Close()
            verbindung.Close()
        Catch ex As Exception
            verbindung.Close()
            Me.Invoke(New UiCallback(AddressOf AddLogLine), New Object() {ex.Message})
            Me.Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896950122)})
            Exit Sub
        End Try

        ' Reads the cloud login. Errors here are swallowed, so the user name and password may stay
        ' empty; storage.Open below then fails, and that ends the job with the login-failure
        ' message.
        Try
            sqlquery2 = StringResolver.ResolveString(-896954492)
            verbindung.Open()
            Dim befehl2 As SqlCeCommand = New SqlCeCommand(sqlquery2, verbindung)
            befehl2.ExecuteNonQuery()
            Dim reader2 As SqlCeDataReader = befehl2.ExecuteReader
            While reader2.Read()
                If Not IsDBNull(reader2.Item(StringResolver.ResolveString(-896927987))) Then
                    Kennwort33 = reader2.Item(StringResolver.ResolveString(-896927987))
                End If
                If Not IsDBNull(reader2.Item(StringResolver.ResolveString(-896935130))) Then
                    Benutzername33 = reader2.Item(StringResolver.ResolveString(-896935130))
                End If
            End While
            reader2.Close()
            verbindung.Close()
        Catch ex As Exception
        End Try

        ' The folder name comes from the current time as text in the current culture, with colons
        ' turned into dots and spaces into dashes; for example a time part 13:45:10 becomes
        ' 13.45.10, and the gap before it becomes a dash.
        Dim ordnername2 As String = Now()
        ordnername2 = ordnername2.Replace(":"c, "."c)
        ordnername2 = StringResolver.ResolveString(-896958003) & ordnername2.Replace(" "c, "-"c)
        Dim boolichDB As Boolean = False
        verbinung.Open()
        sqlquery1 = StringResolver.ResolveString(-896968121)
        ausfuehren = New SqlCeCommand(sqlquery1, verbinung)
        ausfuehren.ExecuteNonQuery()
        Dim Creader As SqlCeDataReader = ausfuehren.ExecuteReader
        While Creader.Read()
            If Not IsDBNull(Creader.Item(StringResolver.ResolveString(-896925837))) Then
                boolichDB = Creader.Item(StringResolver.ResolveString(-896925837))
            End If
        End While
        ' With the flag unset, no per-run folder is inserted, so uploads go straight under the
        ' fixed remote prefix and share folders with earlier runs.
        If boolichDB = False Then
            ordnername2 = String.Empty
        End If
        verbinung.Close()
        Dim storage As CloudStorage = New CloudStorage
        Dim credentials As GenericNetworkCredentials = New GenericNetworkCredentials
        credentials.UserName = Benutzername33
        credentials.Password = Kennwort33
        Dim config As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.HiDrive, credentials)
        ' A failed sign-in logs a fixed message and stops the job before any source folder is
        ' read.
        Try
            storage.Open(config, credentials)
        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf AddLogLine), New Object() {StringResolver.ResolveString(-896967790)})
            Me.Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896950122)})
            Exit Sub
        End Try
        Dim letzterOrdner As String = String.Empty
        ' Each row supplies one source folder. A NULL path keeps the previous row's folder, so
        ' that folder is listed and uploaded again.
        sqlquery9 = StringResolver.ResolveString(-896964297)
        verbinung.Open()
        Dim befehl9 As SqlCeCommand = New SqlCeCommand(sqlquery9, verbinung)
        Dim reader9 As SqlCeDataReader = befehl9.ExecuteReader
        Do While reader9.Read()
            If Not IsDBNull(reader9.Item(StringResolver.ResolveString(-896933764))) Then
                pfadergebniss8 = reader9.Item(StringResolver.ResolveString(-896933764))
            End If
            Me.Invoke(New UiCallback(AddressOf SetProgressText), New Object() {StringResolver.ResolveString(-896950122)})
            ' The list box is the work list for the current folder, so it is cleared before each
            ' folder is listed.
            Me.Invoke(New MethodInvoker(Sub() _backup2StratoListBox.Items.Clear()))
            Dim Gesamtd2 As Long = 0
            Try
                Gesamtd2 += My.Computer.FileSystem.GetFiles(pfadergebniss8, FileIO.SearchOption.SearchAllSubDirectories, StringResolver.ResolveString(-896958327)).Count
            Catch ex As Exception
            End Try
            Try
            ' An error while listing, such as a missing or denied folder, is swallowed; the files
            ' added before it still get uploaded, and if none were added, the folder is skipped.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(pfadergebniss8, FileIO.SearchOption.SearchAllSubDirectories, StringResolver.ResolveString(-896958327))
                Me.Invoke(New UiCallback(AddressOf AddBackup2StratoFile), New Object() {foundFile})
            Next
            Catch ex As Exception
            End Try
            Dim lvi As Integer
            For lvi = 0 To _backup2StratoListBox.Items.Count - 1
                Dateifinal = _backup2StratoListBox.Items(lvi).ToString
                ' CBpfad is the staging path that gets uploaded and Dateiname the path where a
                ' copy of a locked file is placed. Both keep only the source file name, so equal
                ' names from different source folders reuse the same staging path.
                CBpfad = pfad & StringResolver.ResolveString(-896967720) & Path.GetFileName(Dateifinal)
                Dateiname = pfad & StringResolver.ResolveString(-896967733) & Path.GetFileName(Dateifinal)
                If Not System.IO.Directory.Exists(pfad & StringResolver.ResolveString(-896967720)) Then
                    System.IO.Directory.CreateDirectory(pfad & StringResolver.ResolveString(-896967720))
                End If
                If Not System.IO.Directory.Exists(pfad & StringResolver.ResolveString(-896967733)) Then
                    System.IO.Directory.CreateDirectory(pfad & StringResolver.ResolveString(-896967733))
                End If

                If PathAccessible(Dateifinal) = True Then
                    ' With TessFull set, the source is zipped into CBpfad plus one suffix.
                    ' Dateifinal then points at that archive, and CBpfad takes a second suffix
                    ' that names the processed output.
                    If TessFull = True Then
                        Dim zip2 As New Ionic.Zip.ZipFile
                        Try
                            zip2.AddFile(Dateifinal)
                            zip2.Save(CBpfad & StringResolver.ResolveString(-896958133))
                        Finally
                            DirectCast(zip2, IDisposable).Dispose()
                        End Try

                        Dateifinal = CBpfad & StringResolver.ResolveString(-896958133)
                        CBpfad += StringResolver.ResolveString(-896957476)
                    End If
                    Application.DoEvents()

                    ' Each encryption flag that is set runs its own EncryptFile pass from
                    ' Dateifinal to the same CBpfad, with Passwort4 and a 4096 buffer size.
                    If FTPaktiv = True Then
                        Dim aes As New FileEncryptor
                        If TessDiff = True Then
                            aes.EncryptFile(Dateifinal, CBpfad, Passwort4, FileEncryptor.EncryptionMode.AES_256, 4096)
                        End If
                        If Tessmir = True Then
                            aes.EncryptFile(Dateifinal, CBpfad, Passwort4, FileEncryptor.EncryptionMode.CHS, 4096)
                        End If
                        If TessIncr = True Then
                            aes.EncryptFile(Dateifinal, CBpfad, Passwort4, FileEncryptor.EncryptionMode.RIJNDAEL, 4096)
                        End If

                        If ZipAes = True Then
                            aes.EncryptFile(Dateifinal, CBpfad, Passwort4, FileEncryptor.EncryptionMode.ZIPAES, 4096)
                        End If

                        Application.DoEvents()
                    ElseIf TessFull = True Then
                        Try
                            Rename(Dateifinal, Dateifinal & StringResolver.ResolveString(-896958083))
                        Catch ex As Exception
                        End Try
                    Else
                        ' Neither zipping nor encryption is wanted, so the source file itself is
                        ' uploaded. The CBpfad deletes further down run only when FTPaktiv or
                        ' TessFull is set, and so they never reach this source file.
                        CBpfad = Dateifinal
                    End If
                Else
                    ' Before a request is made, the loop waits in 2971 ms steps for as long as
                    ' ReadCounter returns 1, and it logs a notice once when it has to wait.
                    Thread.Sleep(509)
                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf AddLogLine), New Object() {StringResolver.ResolveString(-896967705)})
                        Do While ReadCounter() = 1
                            Thread.Sleep(2971)
                        Loop
                    End If
                    LogToDatabase(StringResolver.ResolveString(-896936294))
                    Invoke(New MethodInvoker(Sub() StatusLabel.ForeColor = Blue))
                    Dim appPathDir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not appPathDir.EndsWith(StringResolver.ResolveString(-896954364)) Then
                        appPathDir += StringResolver.ResolveString(-896954364)
                    End If
                    ' The request file is overwritten with two lines: the inaccessible source path
                    ' and the Dateiname path where its copy is expected.
                    Dim messagePath As String = appPathDir & StringResolver.ResolveString(-896968239)
                    Dim objWriter23 As New System.IO.StreamWriter(messagePath, False)
                    objWriter23.WriteLine(Dateifinal)
                    objWriter23.WriteLine(Dateiname)
                    objWriter23.Close()
                    messagePath = appPathDir & StringResolver.ResolveString(-896968256)
                    Dim textstring As String = String.Empty
                    Try
                        ' Polls the reply file once per second and compares only the text before
                        ' the first separator. A reply file that can't be read yet counts as
                        ' not done, so the wait goes on.
                        Do While textstring <> StringResolver.ResolveString(-896957660)
                            Try
                                Dim sr As StreamReader = New StreamReader(messagePath)
                                Dim inhalt As String = sr.ReadToEnd()
                                Dim textarray() As String = Split(inhalt, StringResolver.ResolveString(-896954200))
                                textstring = textarray(0)
                                sr.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            Sleep(1000)
                        Loop
                    Catch aa As Exception
                        MsgBox(aa.Message)
                    End Try

                    Application.DoEvents()
                    ' The reply file is overwritten with a fixed value after the wait ends, so the
                    ' next request does not end its wait at once on this stale reply.
                    objWriter23 = New System.IO.StreamWriter(messagePath, False)
                    objWriter23.WriteLine(StringResolver.ResolveString(-896957649))
                    objWriter23.Close()
                    Invoke(New MethodInvoker(Sub() StatusLabel.ForeColor = Black))
                    LogToDatabase(0)
                    Application.DoEvents()
                    ' The copy at Dateiname is zipped under the original source path as its entry
                    ' name, and the unzipped copy is deleted. CBpfad and Dateiname then take the
                    ' archive suffix, so the encryption below and the deletes at the end act on
                    ' the archive.
                    If TessFull = True Then
                        Dim zip1 As New Ionic.Zip.ZipFile
                        Try
                            zip1.AddFile(Dateiname).FileName = _backup2StratoListBox.Items(lvi).ToString
                            zip1.Save(Dateiname & StringResolver.ResolveString(-896957476))
                        Finally
                            DirectCast(zip1, IDisposable).Dispose()
                        End Try
                        Try
                            File.Delete(Dateiname)
                        Catch ex As Exception
                        End Try

                        CBpfad += StringResolver.ResolveString(-896957476)
                        Dateiname += StringResolver.ResolveString(-896957476)
                        Application.DoEvents()
                    End If
                    ' Same encryption passes as for readable files, but the input is the copy at
                    ' Dateiname. Without encryption, that copy is uploaded directly.
                    If FTPaktiv = True Then
                        Dim aes As New FileEncryptor
                        If TessDiff = True Then
                            aes.EncryptFile(Dateiname, CBpfad, Passwort4, FileEncryptor.EncryptionMode.AES_256, 4096)
                        End If
                        If Tessmir = True Then
                            aes.EncryptFile(Dateiname, CBpfad, Passwort4, FileEncryptor.EncryptionMode.CHS, 4096)
                        End If
                        If TessIncr = True Then
                            aes.EncryptFile(Dateiname, CBpfad, Passwort4, FileEncryptor.EncryptionMode.RIJNDAEL, 4096)
                        End If
                        If ZipAes = True Then
                            aes.EncryptFile(Dateiname, CBpfad, Passwort4, FileEncryptor.EncryptionMode.ZIPAES, 4096)
                        End If
                        Application.DoEvents()
                    Else
                        CBpfad = Dateiname
                    End If
                End If

                quelldateiname = _backup2StratoListBox.Items(lvi).ToString
                Try
                Catch ex As Exception
                End Try

                ' Drops the first three characters, which for a drive path are the letter, colon
                ' and backslash, then switches to forward slashes: C:\Data\a.txt gives Data/a.txt.
                ' This value is used only for the folder branch below.
                zielpfadtemp = quelldateiname.Remove(0, 3)
                zielpfadtemp = zielpfadtemp.Replace("\"c, "/"c)
                Application.DoEvents()
                Try
                    Application.DoEvents()
                    If My.Computer.FileSystem.FileExists(_backup2StratoListBox.Items(lvi)) Then
                        Try
                            ' Keeps the part before the last separator, switches to forward
                            ' slashes and drops two characters. For a drive path these are the
                            ' letter and colon, so the remote folder keeps its leading slash.
                            zielpfad = quelldateiname.Remove(quelldateiname.LastIndexOf(StringResolver.ResolveString(-896954364)))
                            zielpfad = zielpfad.Replace("\"c, "/"c)
                            zielpfad = zielpfad.Remove(0, 2)
                            Try
                                ' The folder is created only when it differs from the folder of
                                ' the last successful upload. A create error, such as an existing
                                ' folder, is ignored so that the upload is still tried.
                                If Not letzterOrdner = zielpfad Then 'Ordner erstellen
                                    storage.CreateFolder(StringResolver.ResolveString(-896967926) & ordnername2 & zielpfad)
                                End If
                            Catch ex As Exception
                            End Try

                            ' letzterOrdner is updated only after a successful upload, so after a
                            ' failure the folder is created again for the next file.
                            storage.UploadFile(CBpfad, (StringResolver.ResolveString(-896967926) & ordnername2 & zielpfad))
                            letzterOrdner = zielpfad
                            Me.Invoke(New UiCallback(AddressOf AddLogLine), New Object() {StringResolver.ResolveString(-896967893) & quelldateiname})
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogLine), New Object() {StringResolver.ResolveString(-896967819)})
                        End Try
                    End If
                    ' Items that are directories get only a remote folder under the run folder,
                    ' with no upload.
                    If My.Computer.FileSystem.DirectoryExists(_backup2StratoListBox.Items(lvi)) Then 'Ordner existiert
                        Try
                            zielpfadtemp = zielpfadtemp.Replace("\"c, "/"c)
                            storage.CreateFolder(StringResolver.ResolveString(-896967926) & ordnername2 & StringResolver.ResolveString(-896958003) & zielpfadtemp)
                            Me.Invoke(New UiCallback(AddressOf AddLogLine), New Object() {StringResolver.ResolveString(-896958003) & zielpfadtemp & StringResolver.ResolveString(-896961764)})
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogLine), New Object() {StringResolver.ResolveString(-896968482)})
                        End Try
                    End If
                Catch ex As Exception
                    Me.Invoke(New UiCallback(AddressOf AddLogLine), New Object() {StringResolver.ResolveString(-896968661) & ex.Message})
                End Try

                ' The processed file is removed after each item, and the error is ignored if it is
                ' missing. The Dateiname copy is deleted in every case.
                If FTPaktiv = True Then
                    Try
                        File.Delete(CBpfad)
                    Catch ex As Exception
                    End Try
                End If

                Try
                    File.Delete(Dateiname)
                Catch ex As Exception
                End Try

                If TessFull = True Then
                    Try
                        File.Delete(CBpfad)
                    Catch ex As Exception
                    End Try
                End If
            Next
        Loop
        verbinung.Close()
        Dim backr As String = String.Empty
        ' If the last source path has no separator, IndexOf gives -1, so Remove(0, 0) takes
        ' nothing away and the path stays whole.
        backr = pfadergebniss8.Remove(0, pfadergebniss8.IndexOf(StringResolver.ResolveString(-896954364)) + 1)
        storage.Close()
        Me.Invoke(New UiCallback(AddressOf SetStatusText), New Object() {StringResolver.ResolveString(-896950122)})
        Dim SESparse As Boolean = False
        Dim JSBoolean As Boolean = False
        Dim JSId As String = String.Empty
        Dim JSUrl As String = String.Empty
        Dim JSPort As String = String.Empty
        Dim JSUser As String = String.Empty
        ' Reads the notification settings. On failure, a message box shows the error and both
        ' flags stay False, so no request is sent.
        Try
            verbindung.Open()
            sqlquery8 = StringResolver.ResolveString(-896958446)
            ausfuehren = New SqlCeCommand(sqlquery8, verbindung)
            ausfuehren.ExecuteNonQuery()
            Dim reader7 As SqlCeDataReader = ausfuehren.ExecuteReader
            While reader7.Read()
                If Not IsDBNull(reader7.Item(StringResolver.ResolveString(-896932581))) Then
                    SESparse = reader7.Item(StringResolver.ResolveString(-896932581))
                End If
                If Not IsDBNull(reader7.Item(StringResolver.ResolveString(-896932552))) Then
                    JSBoolean = reader7.Item(StringResolver.ResolveString(-896932552))
                End If
                If Not IsDBNull(reader7.Item(StringResolver.ResolveString(-896932593))) Then
                    JSId = reader7.Item(StringResolver.ResolveString(-896932593))
                End If
                If Not IsDBNull(reader7.Item(StringResolver.ResolveString(-896932574))) Then
                    JSUrl = reader7.Item(StringResolver.ResolveString(-896932574))
                End If
                If Not IsDBNull(reader7.Item(StringResolver.ResolveString(-896932526))) Then
                    JSPort = reader7.Item(StringResolver.ResolveString(-896932526))
                End If
                If Not IsDBNull(reader7.Item(StringResolver.ResolveString(-896932532))) Then
                    JSUser = reader7.Item(StringResolver.ResolveString(-896932532))
                End If
            End While
            reader7.Close()
            verbindung.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Parameters are URL-escaped before being appended to the base addresses, and the reply
        ' strings are not used. DownloadString errors are not caught here, so the BackgroundWorker
        ' hands them to its completion handler as the error.
        If SESparse = True Then
            Dim CMP8 As New WebClient
            Dim s As String = CMP8.DownloadString(StringResolver.ResolveString(-896958429) & Uri.EscapeDataString(JSId))
        End If

        If JSBoolean = True Then
            Dim CMP5 As New WebClient
            Dim js As String = CMP5.DownloadString(StringResolver.ResolveString(-896958361) & Uri.EscapeDataString(JSUrl) & StringResolver.ResolveString(-896958043) & Uri.EscapeDataString(JSPort) & StringResolver.ResolveString(-896957999) & Uri.EscapeDataString(JSUser))
        End If
        ' Keeps the worker busy for a further minute after the job ends, so IsBusy stays True and
        ' completion is reported only after that.
        System.Threading.Thread.Sleep(60000)
    End Sub
End Class
