Imports Starksoft.Net.Ftp
Imports Ionic.Zip
Imports System.Data.SqlServerCe
Imports System.IO

Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' RunBackup2 runs as bwFTPBackup's DoWork on a worker thread, and StopBackup starts it through
    ''' RunWorkerAsync. It reads its settings from Einstellungen_db.sdf and collects the files of
    ''' each source folder into ListView1. It then prepares each file (an optional password zip,
    ''' optional encryption, or a hand-off to another process through status files), uploads it over
    ''' FTP into a mirrored folder tree, removes the temporary copies and finally sends the optional
    ''' notifications.
    ''' </summary>
    Private Sub RunBackup2(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwFTPBackup.DoWork
        Application.DoEvents()

        ' VB's And does not short-circuit, so both controls are read. The full run happens only
        ' when CheckBox7 is checked and ComboBox5 shows "Selection". In every other case the
        ' handler only reacts to a pending cancellation and otherwise returns without doing any
        ' work.
        If Not (CheckBox7.Checked = True And ComboBox5.Text = "Selection") Then

            ' A cancellation that arrives while the full run is switched off only resets the
            ' selection state.
            If (bwFTPBackup.CancellationPending = True) Then
                Me.Invoke(New UiCallback(AddressOf SetSelectionState), New Object() {"Selection"})
                Application.DoEvents()

                Exit Sub
            End If

        Else


            ' Invoke marshals each UI update onto the form's thread and blocks the worker until it
            ' has run, so the status labels are set before the settings are read.
            Me.Invoke(New UiCallback(AddressOf ClearLogText), New Object() {String.Empty})
            Me.Invoke(New UiCallback(AddressOf SetStatusText), New Object() {"Calculating File Size, be patient ..."})
            Me.Invoke(New UiCallback(AddressOf SetSpinnerState), New Object() {"Being..."})
            Me.Invoke(New UiCallback(AddressOf SetProgressState), New Object() {"Being..."})
            Me.Invoke(New UiCallback(AddressOf SetSecondProgressState), New Object() {"Being..."})
            Me.Invoke(New UiCallback(AddressOf SetSelectionState), New Object() {"Selection"})
            Invoke(New MethodInvoker(Sub() Button1.Enabled = True))
            Application.DoEvents()


            ' Each of b1 to b4 selects one cipher in the encryption steps below, in the order
            ' Rijndael, Des, TripleDes and RC2. They start False, so a NULL column leaves that
            ' cipher unused.
            Dim b1 As Boolean
            Dim b2 As Boolean
            Dim b3 As Boolean
            Dim b4 As Boolean
            b1 = False
            b2 = False
            b3 = False
            b4 = False


            Dim kdatei As String
            kdatei = String.Empty
            Dim komprimieren As Boolean
            komprimieren = False

            Dim datei As String
            datei = String.Empty
            Dim zielstr As String
            zielstr = String.Empty


            ' Einstellungen_db.sdf is expected in the same folder as datenbankpfad.
            ' GetDirectoryName drops the trailing separator, which is why the backslash is added
            ' here.
            Dim sqlcon As New SqlCeConnection("Data Source=" & Path.GetDirectoryName(datenbankpfad) & "\Einstellungen_db.sdf;Persist Security Info=False;")
            Dim sqlcmd As SqlCeCommand
            Dim sql As String
            Dim sqlr As SqlCeDataReader

            Dim vz As String

            ' vz is the executable's folder with a trailing backslash. The logs and trial_version
            ' work folders are built under it.
            vz = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            If Not vz.EndsWith("\") Then vz = vz & "\"
            Dim appdatavz As String
            appdatavz = vz & "logs"


            Dim quelle As String
            Dim ziel As String
            Dim server As String
            quelle = String.Empty
            server = String.Empty

            Dim port As Integer
            Dim user As String
            Dim pass As String
            Dim aufbewahrungsfrist As String

            user = String.Empty
            pass = String.Empty
            aufbewahrungsfrist = String.Empty
            ' The port stays 21 when zielpfade has no row or its port column is NULL.
            port = 21
            ziel = String.Empty


            Dim zip_kennwort As Boolean
            zip_kennwort = False


            Dim countall As Long
            Dim countfile As Long
            countfile = 0
            countall = 0


            Try

                sql = "SELECT aktiv,kennwort,aktion_mit_ftp_datei,zip_ja,dateien_loeschen,outlook_mail_loeschen,ziel_zip_loeschen,zip_mit_pw FROM datensicherung"
                sqlcon.Open()
                sqlcmd = New SqlCeCommand(sql, sqlcon)
                sqlcmd.ExecuteNonQuery()


                sqlr = sqlcmd.ExecuteReader

                ' Each row overwrites the variables, so with several rows the last non-NULL value
                ' of each column wins, and a NULL keeps the default set above. The values are
                ' converted implicitly to Boolean or String.
                While sqlr.Read


                    If Not IsDBNull(sqlr.Item("aktion_mit_ftp_datei")) Then

                        komprimieren = sqlr.Item("aktion_mit_ftp_datei")

                    End If
                    If Not IsDBNull(sqlr.Item("kennwort")) Then

                        kdatei = sqlr.Item("kennwort")

                    End If
                    If Not IsDBNull(sqlr.Item("zip_ja")) Then

                        b1 = sqlr.Item("zip_ja")

                    End If
                    If Not IsDBNull(sqlr.Item("ziel_zip_loeschen")) Then

                        b2 = sqlr.Item("ziel_zip_loeschen")

                    End If
                    If Not IsDBNull(sqlr.Item("dateien_loeschen")) Then

                        b3 = sqlr.Item("dateien_loeschen")

                    End If
                    If Not IsDBNull(sqlr.Item("outlook_mail_loeschen")) Then

                        b4 = sqlr.Item("outlook_mail_loeschen")

                    End If
                    If Not IsDBNull(sqlr.Item("zip_mit_pw")) Then

                        zip_kennwort = sqlr.Item("zip_mit_pw")

                    End If

                End While
                sqlr.Close()

                sqlcon.Close()
            Catch em As Exception
                ' An error here shows a message box, and the run carries on with the defaults.
                MsgBox(em.Message)
            End Try
            Try

                sql = "SELECT server,benutzer,kennwort,port,zielpfad,aufbewahrungsfrist_in_x_backups FROM zielpfade"
                sqlcon.Open()
                sqlcmd = New SqlCeCommand(sql, sqlcon)
                sqlcmd.ExecuteNonQuery()


                sqlr = sqlcmd.ExecuteReader

                ' The same last-row-wins rule applies as for datensicherung. The server, the
                ' credentials, the port and the target path read here become the FTP connection
                ' settings.
                While sqlr.Read


                    If Not IsDBNull(sqlr.Item("server")) Then

                        server = sqlr.Item("server")

                    End If
                    If Not IsDBNull(sqlr.Item("benutzer")) Then

                        user = sqlr.Item("benutzer")

                    End If
                    If Not IsDBNull(sqlr.Item("kennwort")) Then

                        pass = sqlr.Item("kennwort")

                    End If
                    If Not IsDBNull(sqlr.Item("port")) Then

                        port = sqlr.Item("port")

                    End If
                    If Not IsDBNull(sqlr.Item("zielpfad")) Then

                        ziel = sqlr.Item("zielpfad")

                    End If
                    If Not IsDBNull(sqlr.Item("aufbewahrungsfrist_in_x_backups")) Then

                        aufbewahrungsfrist = sqlr.Item("aufbewahrungsfrist_in_x_backups")

                    End If


                End While
                sqlr.Close()

                sqlcon.Close()
            Catch em As Exception
                MsgBox(em.Message)
                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {em.Message})
            End Try

            ' Now is turned into text using the current culture. Colons then become dots and
            ' spaces become hyphens, so a time shown as 'HH:mm:ss' turns into 'HH.mm.ss', and the
            ' gap between date and time becomes '-'. The leading '/' makes the result a folder
            ' segment, and a date that itself contains '/' gives nested folders.
            Dim Jetzt2 As String
            Jetzt2 = Now
            Jetzt2 = Jetzt2.Replace(":"c, "."c)
            Jetzt2 = "/" & Jetzt2.Replace(" "c, "-"c)

            Dim bb As Boolean
            bb = False
            ' No Try surrounds this read. An error opening the database or reading pfade therefore
            ' ends DoWork, and BackgroundWorker passes the exception to RunWorkerCompleted.
            sqlcon.Open()

            sql = "select timestamp FROM pfade"
            sqlcmd = New SqlCeCommand(sql, sqlcon)
            sqlcmd.ExecuteNonQuery()


            sqlr = sqlcmd.ExecuteReader

            While sqlr.Read


                If Not IsDBNull(sqlr.Item("timestamp")) Then

                    bb = sqlr.Item("timestamp")

                End If

            End While
            ' Unless the last timestamp value is True, Jetzt2 is emptied, and uploads go directly
            ' under the target path without a folder for each run.
            If Not bb = True Then
                Jetzt2 = String.Empty
            End If

            sqlcon.Close()


            Me.Invoke(New UiCallback(AddressOf SetStatusCaption), New Object() {"Being..."})

            Dim verschluesselter_quell_ordner_name As String
            verschluesselter_quell_ordner_name = String.Empty

            If zip_kennwort = True Then
                verschluesselter_quell_ordner_name = "\" & "Verschlüsselt"

            End If


            ' An empty target path is left empty. Otherwise it is wrapped in slashes, so 'backup'
            ' becomes '/backup/'. After TrimEnd, the folder for a run is '/backup' followed by the
            ' stamp, or just '/backup' when Jetzt2 is empty.
            If Not ziel = String.Empty Then

                If Not ziel.StartsWith("/") Then ziel = "/" & ziel

                If Not ziel.EndsWith("/") Then ziel = ziel & "/"

            End If
            ' The uploads' folders below, with or without the timestamp folder, lie in the target path.
            Jetzt2 = ziel.TrimEnd("/"c) & Jetzt2

            ' The connection is opened outside any Try, so an unreachable server or a rejected
            ' login ends DoWork before any file is listed. Binary transfer keeps the bytes
            ' unchanged, and passive mode has the client open the data connections.
            Dim ftpClient As New FtpClient(server.ToString(), port)
            ftpClient.FileTransferType = TransferType.Binary
            ftpClient.DataTransferMode = TransferMode.Passive
            ftpClient.Open(user, pass)



            Dim path_Befehl As String
            path_Befehl = String.Empty
            Dim zaehler_gesamt As Long
            zaehler_gesamt = 0
            Dim path_web_versenden As String
            path_web_versenden = String.Empty
            Dim path_web_backupstaken As String
            path_web_backupstaken = String.Empty
            Dim cacount2 As Integer
            cacount2 = 0


            Try

                sql = "SELECT quellpfad,zippfad FROM quellpfad_zippfad"
                sqlcon.Open()
                sqlcmd = New SqlCeCommand(sql, sqlcon)
                sqlcmd.ExecuteNonQuery()


                sqlr = sqlcmd.ExecuteReader


                While sqlr.Read


                    If Not IsDBNull(sqlr.Item("quellpfad")) Then

                        quelle = sqlr.Item("quellpfad")

                        ' The count adds up over all source rows and only feeds the displayed
                        ' total. A folder that cannot be enumerated adds nothing and is skipped
                        ' silently at this step.
                        Try
                            zaehler_gesamt += My.Computer.FileSystem.GetFiles(quelle, FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count
                        Catch exc As Exception

                        End Try


                        Me.Invoke(New UiCallback(AddressOf SetFileCount), New Object() {CStr(zaehler_gesamt)})
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {zaehler_gesamt.ToString & " Files determined"})


                        ' The source path is rewritten as an FTP path without its drive.
                        ' 'C:\Daten\Projekt' becomes 'C:/Daten/Projekt', and removing the first
                        ' three characters leaves 'Daten/Projekt'.
                        path_web_versenden = Replace(quelle, "\", "/", Start:=1, Count:=-1)
                        path_web_versenden = path_web_versenden.Remove(0, 3)
                        cacount2 = CountOccurrences(path_web_versenden, CChar("/".ToString()))
                        Dim ob2() As String
                        ob2 = Split(path_web_versenden, "/")
                        Application.DoEvents()
                        ' The loop walks indexes 0 to cacount2 of the Split parts, creating each
                        ' folder and stepping into it so that the next one is nested. When
                        ' cacount2 equals the number of '/' (1 for 'Daten/Projekt'), this covers
                        ' both parts. When it is 0, no folder is created here. Errors from either
                        ' call, such as for a folder that already exists, are swallowed.
                        If cacount2 > 0 Then
                            For jk As Integer = 0 To cacount2
                                Try
                                    ftpClient.MakeDirectory(ob2(jk))
                                Catch exc As Exception

                                End Try
                                Try
                                    ftpClient.ChangeDirectory(ob2(jk))
                                Catch exc As Exception

                                End Try
                            Next
                        End If
                        path_web_backupstaken = "/" & path_web_versenden


                        Application.DoEvents()
                        ftpClient.ChangeDirectory("/")
                        ' The existence check looks for the mirrored path below the root, while
                        ' MakeDirectory is given that path under Jetzt2. A failed MakeDirectory is
                        ' logged, and the 'erstellt' line is written in either case.
                        If Not ftpClient.Exists(path_web_backupstaken) Then

                            Try
                                ftpClient.MakeDirectory(Jetzt2 & "/" & path_web_backupstaken)
                            Catch ex As Exception
                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {ex.Message & " "})
                            End Try

                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {path_web_backupstaken & " erstellt"})

                        End If

                        ' A folder that can't be listed is logged, and the rows after it are still read.
                        Try
                            ' Each file is added through AddFtpFile on the UI thread. These
                            ' entries are the list that the upload loop below works through.
                            For Each foundfile As String In My.Computer.FileSystem.GetFiles(quelle, FileIO.SearchOption.SearchAllSubDirectories, "*.*")

                                Me.Invoke(New UiCallback(AddressOf AddFtpFile), New Object() {foundfile})

                            Next
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {ex.Message & " "})
                        End Try
                    End If


                End While
                sqlr.Close()

                sqlcon.Close()
            Catch ex As Exception
                ' A database error here logs the message and stops reading further source rows.
                ' Uploading still goes on with whatever ListView1 already holds.
                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {ex.Message & " "})
            End Try

            Application.DoEvents()


            Try


                ' The whole loop sits in one Try. An exception that is not caught inside it, for
                ' example from the status-file writes, is logged by the Catch after the loop and
                ' skips the remaining items. The closing steps after that Catch still run.
                For listvieitemcount As Integer = 0 To ListView1.Items.Count - 1


                    Me.Invoke(New UiCallback(AddressOf SetCurrentFile), New Object() {ListView1.Items(listvieitemcount).ToString()})

                    ' Cancellation is checked before each item. It closes the connection, resets
                    ' the UI and leaves without the notification phase. BackupCounter is raised
                    ' here as well as at the normal end, so it counts finished runs, whether
                    ' completed or cancelled.
                    If (bwFTPBackup.CancellationPending = True) Then
                        BackupCounter = BackupCounter + 1
                        ftpClient.Close()
                        Me.Invoke(New UiCallback(AddressOf SetSelectionState), New Object() {"Selection"})
                        Me.Invoke(New UiCallback(AddressOf SetStatusText), New Object() {"Selection"})
                        Me.Invoke(New UiCallback(AddressOf ResetFileCount), New Object() {"Selection"})
                        Me.Invoke(New UiCallback(AddressOf SetSpinnerState), New Object() {"Selection"})
                        Me.Invoke(New UiCallback(AddressOf SetProgressState), New Object() {"Selection"})
                        Me.Invoke(New UiCallback(AddressOf SetSecondProgressState), New Object() {"Selection"})
                        Me.Invoke(New UiCallback(AddressOf ResetOptions), New Object() {"Selection"})
                        Invoke(New MethodInvoker(Sub() Button1.Enabled = False))
                        Me.Invoke(New UiCallback(AddressOf SetProgressValue), New Object() {"Selection"})
                        Me.Invoke(New UiCallback(AddressOf SetCurrentFile), New Object() {"Waiting ..."})
                        Me.Invoke(New UiCallback(AddressOf ResetControls), New Object() {"Selection"})

                        If komprimieren = True Then


                            Try
                                ' At this point zielstr still holds the target of the previous
                                ' item, or is empty for the first item. A failed delete is
                                ' ignored.
                                File.Delete(zielstr)
                            Catch exx As Exception

                            End Try

                        End If
                        Exit Sub

                    Else

                        ' datei is the item's ToString text. zielstr puts the GetFileName part of
                        ' that text into the logs folder under vz, and pfadzip puts the same name
                        ' into trial_version\verschluesselt_log.
                        datei = ListView1.Items(listvieitemcount).ToString
                        zielstr = vz & "\logs\" & IO.Path.GetFileName(datei)


                        Dim pfadzip As String
                        pfadzip = vz & "\trial_version\verschluesselt_log\" & IO.Path.GetFileName(datei)

                        ' Both working folders are created on demand, so the zip, rename and
                        ' encryption steps can write into them.
                        If Not Directory.Exists(vz & "\trial_version\verschluesselt_log\") Then Directory.CreateDirectory(vz & "\trial_version\verschluesselt_log\")
                        If Not Directory.Exists(vz & "\logs\") Then Directory.CreateDirectory(vz & "\logs\")

                        If PathAccessible(datei) Then
                            'File kann kopiert werden, da nicht in Gebrauch


                            If zip_kennwort = True Then

                                ' Password is set before AddFile, so the entry is protected with
                                ' kdatei. For a name part 'a.txt' the archive is logs\a.txt.zip.
                                ' datei then points to that archive, and zielstr becomes
                                ' logs\a.txt_verschlüsselt as the encryption target.
                                Using zip As ZipFile = New ZipFile()
                                    zip.Password = kdatei

                                    zip.AddFile(datei)
                                    zip.Save(zielstr & ".zip")

                                End Using

                                datei = zielstr & ".zip"
                                zielstr = zielstr & "_verschlüsselt"


                            End If

                            Application.DoEvents()

                            ' komprimieren comes from aktion_mit_ftp_datei and switches on
                            ' encryption of datei into zielstr with kdatei and a value of 4096.
                            ' Each true flag runs its own EncryptFile onto the same target. With
                            ' no flag true, this block writes nothing to zielstr.
                            If komprimieren = True Then


                                Dim MyCopy As New FileEncryptor


                                If b1 = True Then
                                    MyCopy.EncryptFile(datei, zielstr, kdatei, FileEncryptor.EncryptionMode.Rijndael, 4096)
                                End If
                                If b2 = True Then
                                    MyCopy.EncryptFile(datei, zielstr, kdatei, FileEncryptor.EncryptionMode.Des, 4096)
                                End If
                                If b3 = True Then
                                    MyCopy.EncryptFile(datei, zielstr, kdatei, FileEncryptor.EncryptionMode.TripleDes, 4096)
                                End If
                                If b4 = True Then
                                    MyCopy.EncryptFile(datei, zielstr, kdatei, FileEncryptor.EncryptionMode.RC2, 4096)
                                End If
                                Application.DoEvents()

                                ' The intermediate archive is removed once it has been encrypted,
                                ' so only zielstr is uploaded.
                                If zip_kennwort = True Then
                                    Try
                                        File.Delete(datei)

                                    Catch exv As Exception

                                    End Try

                                End If

                            Else

                                ' Without encryption the archive is renamed and uploaded, so
                                ' logs\a.txt.zip becomes logs\a.txt.zip.Backup.zip. Without a zip,
                                ' zielstr is the item's own file, which is why the deletes after
                                ' the upload are guarded by these two flags.
                                If zip_kennwort = True Then
                                    Try
                                        Rename(datei, datei & ".Backup.zip")
                                        zielstr = datei & ".Backup.zip"
                                    Catch exx As Exception

                                    End Try

                                Else
                                    zielstr = datei
                                End If

                            End If

                        Else

                            ' For a file that PathAccessible rejects, the work is handed to
                            ' another process through files. While ReadCounter returns 1 the
                            ' worker keeps sleeping. This wait has no time limit and no
                            ' cancellation check.
                            System.Threading.Thread.Sleep(1142)

                            If ReadCounter() = 1 Then

                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {"Outlook-Backup wartet"})

                                Do While ReadCounter() = 1


                                    System.Threading.Thread.Sleep(1757)

                                Loop

                            End If


                            LogToDatabase("Being...")
                            Invoke(New MethodInvoker(Sub() Label9.ForeColor = Color.Blue))

                            Dim vz1 As String
                            vz1 = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                            If Not vz1.EndsWith("\") Then vz1 = vz1 & "\"

                            Dim ausgabeinfo As String
                            ' The info file receives two lines, datei and then pfadzip, replacing
                            ' any earlier content. No Try surrounds the write, so a missing
                            ' Datensicherung folder ends the item loop through its outer Catch.
                            ausgabeinfo = vz1 & "\Datensicherung\Info_Outlook_Sicherung.txt"
                            Dim swin As New StreamWriter(ausgabeinfo, False)
                            swin.WriteLine(datei)
                            swin.WriteLine(pfadzip)
                            swin.Close()
                            Dim einleseneReader As StreamReader
                            Dim eingelesendaten As String
                            Dim Status_string As String
                            ausgabeinfo = vz1 & "\Datensicherung\Outlook_Status.txt"
                            Status_string = String.Empty
                            ' Outlook_Status.txt is polled once a second until its first line
                            ' reads 'finished'. A missing or locked file is ignored and read
                            ' again, so the worker waits for as long as that line does not appear.
                            Try
                                Do Until Status_string = "finished"
                                    Try
                                        einleseneReader = New StreamReader(ausgabeinfo)
                                        eingelesendaten = einleseneReader.ReadToEnd()

                                        Dim arrMail() As String
                                        arrMail = Split(eingelesendaten, vbNewLine)
                                        Status_string = arrMail(0)

                                        einleseneReader.Close()
                                    Catch
                                    End Try

                                    Application.DoEvents()
                                    System.Threading.Thread.Sleep(1000)
                                Loop
                            Catch exs As Exception
                                MsgBox(exs.Message)
                            End Try

                            Application.DoEvents()
                            ' Resetting the status to 'Processing' makes the next such item wait
                            ' again instead of finding the old 'finished'.
                            swin = New StreamWriter(ausgabeinfo, False)
                            swin.WriteLine("Processing")
                            swin.Close()

                            Invoke(New MethodInvoker(Sub() Label9.ForeColor = Color.Black))
                            LogToDatabase(0)
                            Application.DoEvents()


                            If zip_kennwort = True Then

                                ' The zip entry is named after the list item's text and protected
                                ' with kdatei. The unzipped pfadzip is then deleted, and both
                                ' zielstr and pfadzip gain '.zip' so that the later steps use the
                                ' archive.
                                Using zip As ZipFile = New ZipFile()
                                    zip.Password = kdatei
                                    zip.AddFile(pfadzip).FileName = ListView1.Items(listvieitemcount).ToString
                                    zip.Save(pfadzip & ".zip")
                                End Using

                                Try
                                    File.Delete(pfadzip)

                                Catch exx As Exception

                                End Try

                                zielstr = zielstr & ".zip"
                                pfadzip = pfadzip & ".zip"
                                Application.DoEvents()

                            End If

                            ' In this branch the encryption input is pfadzip rather than datei.
                            ' Without encryption, pfadzip itself is what gets uploaded.
                            If komprimieren = True Then


                                Dim MyCopy As New FileEncryptor

                                If b1 = True Then
                                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {"Verschlüsselung: " & pfadzip & zielstr})
                                    MyCopy.EncryptFile(pfadzip, zielstr, kdatei, FileEncryptor.EncryptionMode.Rijndael, 4096)
                                End If
                                If b2 = True Then
                                    MyCopy.EncryptFile(pfadzip, zielstr, kdatei, FileEncryptor.EncryptionMode.Des, 4096)
                                End If
                                If b3 = True Then
                                    MyCopy.EncryptFile(pfadzip, zielstr, kdatei, FileEncryptor.EncryptionMode.TripleDes, 4096)
                                End If
                                If b4 = True Then
                                    MyCopy.EncryptFile(pfadzip, zielstr, kdatei, FileEncryptor.EncryptionMode.RC2, 4096)
                                End If

                                Application.DoEvents()

                            Else

                                zielstr = pfadzip

                            End If

                        End If
                        Try
                            ' The progress value is the zero-based item index, passed as text. An
                            ' error while setting it is ignored.
                            Me.Invoke(New UiCallback(AddressOf SetProgressValue), New Object() {listvieitemcount.ToString()})
                        Catch exnn As Exception

                        End Try


                        ' The remote file path and its folder are built here. For item text
                        ' 'C:\Daten\a.txt' and Jetzt2 '/backup/T', path_web_versenden is
                        ' '/backup/T/Daten/a.txt' and path_web_backupstaken is '/backup/T/Daten'.
                        path_web_versenden = Replace(ListView1.Items(listvieitemcount).ToString, "\", "/", Start:=1, Count:=-1)
                        path_web_versenden = Jetzt2 & "/" & path_web_versenden.Remove(0, 3)
                        path_web_backupstaken = path_web_versenden.Remove(path_web_versenden.LastIndexOf("/"))

                        cacount2 = CountOccurrences(path_web_backupstaken, CChar("/".ToString()))

                        ftpClient.ChangeDirectory("/")

                        Application.DoEvents()


                        If Not ftpClient.Exists("/" & path_web_backupstaken) Then


                            Try

                                Dim madis As String()
                                ' path_web_backupstaken begins with '/', so the first Split part
                                ' is empty. The loop starts at the root set above and creates each
                                ' part in turn, swallowing the errors of every single step.
                                madis = Split(path_web_backupstaken, "/")

                                If cacount2 > 0 Then
                                    For jk As Integer = 0 To cacount2
                                        Try
                                            ftpClient.MakeDirectory(madis(jk))
                                        Catch exc As Exception

                                        End Try
                                        Try
                                            ftpClient.ChangeDirectory(madis(jk))
                                        Catch exx As Exception

                                        End Try
                                    Next
                                End If
                                Application.DoEvents()
                            Catch exx As Exception
                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {exx.Message})
                            End Try

                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {"/" & path_web_backupstaken & " erstellt"})


                        End If
                        Application.DoEvents()

                        Me.Invoke(New UiCallback(AddressOf SetSpinnerState), New Object() {"Selection"})
                        ' With ComboBox1 at 'Waiting ...', a file is skipped when the remote size
                        ' equals the local size of the item's own file, not of zielstr. A missing
                        ' remote file gives -1, which never matches a length, so that file is
                        ' uploaded.
                        If ComboBox1.Text = "Waiting ..." Then

                            Try
                                countfile = ftpClient.GetFileSize(path_web_versenden)
                            Catch ex As Exception
                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {"/" & path_web_versenden & " noch nicht vorhanden"})
                                countfile = -1
                            End Try
                            Application.DoEvents()
                            countall = My.Computer.FileSystem.GetFileInfo(ListView1.Items(listvieitemcount).ToString).Length

                            If Not countall = countfile Then

                                Try
                                    ftpClient.ChangeDirectory("/")
                                    ftpClient.ChangeDirectoryMultiPath(path_web_backupstaken)
                                    Application.DoEvents()
                                    ' PutFile receives only the local path, so the file lands in
                                    ' the folder just entered through ChangeDirectoryMultiPath.
                                    ' Upload errors are logged, and the loop goes on.
                                    ftpClient.PutFile(zielstr, FileAction.Create)
                                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {"/" & ListView1.Items(listvieitemcount).ToString & " wurde versendet"})

                                Catch exc As Exception


                                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {"Datei: " & ListView1.Items(listvieitemcount).ToString & "Fehler: " & exc.Message & " "})

                                End Try
                                Application.DoEvents()
                            Else
                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {"/" & ListView1.Items(listvieitemcount).ToString & " war identisch"})

                            End If

                        Else

                            ' In the other mode every file is uploaded without a comparison. A
                            ' second cancellation check follows the upload, so a cancel can also
                            ' take effect right after an item's transfer.
                            Try

                                ftpClient.ChangeDirectory("/")
                                ftpClient.ChangeDirectoryMultiPath(path_web_backupstaken)

                                Me.Invoke(New UiCallback(AddressOf SetCurrentFile), New Object() {ListView1.Items(listvieitemcount).ToString})
                                Application.DoEvents()
                                ftpClient.PutFile(zielstr, FileAction.Create)

                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {"/" & ListView1.Items(listvieitemcount).ToString & " wurde versendet"})

                            Catch exc As Exception

                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {"Datei: " & ListView1.Items(listvieitemcount).ToString & " Kill-Error: " & exc.Message & " "})
                            End Try
                            Application.DoEvents()
                            If (bwFTPBackup.CancellationPending = True) Then
                                BackupCounter = BackupCounter + 1
                                ftpClient.Close()
                                Me.Invoke(New UiCallback(AddressOf ResetFileCount), New Object() {"Selection"})
                                Me.Invoke(New UiCallback(AddressOf SetSelectionState), New Object() {"Selection"})
                                Me.Invoke(New UiCallback(AddressOf SetStatusText), New Object() {"Selection"})
                                Me.Invoke(New UiCallback(AddressOf SetSpinnerState), New Object() {"Selection"})
                                Me.Invoke(New UiCallback(AddressOf SetProgressState), New Object() {"Selection"})
                                Me.Invoke(New UiCallback(AddressOf SetSecondProgressState), New Object() {"Selection"})
                                Me.Invoke(New UiCallback(AddressOf ResetOptions), New Object() {"Selection"})
                                Invoke(New MethodInvoker(Sub() Button1.Enabled = False))
                                Me.Invoke(New UiCallback(AddressOf SetProgressValue), New Object() {"Selection"})
                                Me.Invoke(New UiCallback(AddressOf SetCurrentFile), New Object() {"Waiting ..."})

                                ' On cancel, this item's temporary files are removed before the
                                ' handler leaves.
                                Try
                                    File.Delete(pfadzip)

                                Catch exx As Exception

                                End Try

                                If zip_kennwort = True Then

                                    Try
                                        File.Delete(zielstr)

                                    Catch exx As Exception

                                    End Try

                                End If

                                If komprimieren = True Then
                                    Try
                                        File.Delete(zielstr)
                                    Catch ex2 As Exception
                                    End Try
                                End If
                                Application.DoEvents()

                                Exit Sub

                            End If

                        End If

                        ' After each item, zielstr is deleted only when it is an archive or an
                        ' encrypted copy, so the source file itself is kept. The delete of pfadzip
                        ' is always tried.
                        If zip_kennwort = True Then
                            Try

                                File.Delete(zielstr)
                            Catch ex2 As Exception
                            End Try

                        End If

                        If komprimieren = True Then

                            Try
                                File.Delete(zielstr)

                            Catch ex2 As Exception

                            End Try
                        End If
                        Try
                            File.Delete(pfadzip)

                        Catch ex2 As Exception

                        End Try

                    End If

                Next


            Catch exx As Exception
                Me.Invoke(New UiCallback(AddressOf AddLogEntry), New Object() {exx.Message & " "})

            End Try

            ' These steps run after the loop or after its Catch. They close the connection, count
            ' the run and reset the UI.
            ftpClient.Close()
            BackupCounter = BackupCounter + 1

            Me.Invoke(New UiCallback(AddressOf SetSelectionState), New Object() {"Selection"})
            Me.Invoke(New UiCallback(AddressOf SetStatusText), New Object() {"Selection"})
            Me.Invoke(New UiCallback(AddressOf ResetFileCount), New Object() {"Selection"})
            Me.Invoke(New UiCallback(AddressOf SetSpinnerState), New Object() {"Selection"})
            Me.Invoke(New UiCallback(AddressOf SetProgressState), New Object() {"Selection"})
            Me.Invoke(New UiCallback(AddressOf SetSecondProgressState), New Object() {"Selection"})
            Me.Invoke(New UiCallback(AddressOf ResetOptions), New Object() {"Selection"})
            Invoke(New MethodInvoker(Sub() Button1.Enabled = False))
            Me.Invoke(New UiCallback(AddressOf SetProgressValue), New Object() {"Selection"})
            Me.Invoke(New UiCallback(AddressOf SetCurrentFile), New Object() {"Waiting ..."})
            Me.Invoke(New UiCallback(AddressOf ResetControls), New Object() {"Selection"})
            Me.Invoke(New UiCallback(AddressOf ClearFileCount), New Object() {String.Empty})
            Dim email_status As Boolean
            email_status = False
            Dim ftp_status As Boolean
            ftp_status = False
            Dim txb_absender As String
            txb_absender = String.Empty
            Dim txb_server As String
            txb_server = String.Empty
            Dim txb_kennwort As String
            txb_kennwort = String.Empty
            Dim ftp_host As String
            ftp_host = String.Empty


            ' The notification settings also take the last row's values. An error before the flags
            ' are read shows a message box and leaves both notifications off.
            Try
                sqlcon.Open()

                sql = "SELECT sendeeinstellung,signatur,alle_Mitteilungen,status,fehlgeschlage_versendung_neu_senden,senden_nach_x_wiederholungen,kennwort_benachrichtigung,kennwort_status_mail,druck_volle_dateipfade,outlook_mail_loeschen,username,zielpfad,email_benachrichtigung,sprache,ftp_server,ftp_port FROM nachricht"
                sqlcmd = New SqlCeCommand(sql, sqlcon)
                sqlcmd.ExecuteNonQuery()


                sqlr = sqlcmd.ExecuteReader

                While sqlr.Read


                    If Not IsDBNull(sqlr.Item("email_benachrichtigung")) Then

                        email_status = sqlr.Item("email_benachrichtigung")

                    End If
                    If Not IsDBNull(sqlr.Item("status")) Then

                        ftp_status = sqlr.Item("status")

                    End If
                    If Not IsDBNull(sqlr.Item("zielpfad")) Then

                        txb_absender = sqlr.Item("zielpfad")

                    End If
                    If Not IsDBNull(sqlr.Item("sendeeinstellung")) Then

                        txb_server = sqlr.Item("sendeeinstellung")

                    End If
                    If Not IsDBNull(sqlr.Item("kennwort_status_mail")) Then

                        txb_kennwort = sqlr.Item("kennwort_status_mail")

                    End If
                    If Not IsDBNull(sqlr.Item("ftp_server")) Then

                        ftp_host = sqlr.Item("ftp_server")

                    End If


                End While

                sqlr.Close()
                sqlcon.Close()
            Catch em As Exception
                MsgBox(em.Message)
            End Try



            ' email_status, read from email_benachrichtigung, decides whether the status request
            ' is sent, with txb_absender (the zielpfad column) appended to it. No Try surrounds
            ' the request, so a failure ends DoWork after the UI reset above.
            If email_status = True Then

                Dim x As Net.WebClient
                x = New Net.WebClient()
                Dim y As String
                y = x.DownloadString("http://backup-status.example/status/" & txb_absender)

            End If
            ' ftp_status, read from the status column, controls the second request. Its address
            ' combines sendeeinstellung, kennwort_status_mail and ftp_server.
            If ftp_status = True Then

                Dim bg As Net.WebClient

                bg = New System.Net.WebClient

                Dim baback As String

                baback = bg.DownloadString("ftp://" & txb_server & ":" & txb_kennwort & ";Type=i@" & ftp_host)


            End If

        End If

    End Sub



    ' RunBackup2's file list: the files found in the source folders, which its upload loop walks through.
    Private Sub AddFtpFile(ByVal text As String)
        ' This runs through Invoke from the worker, so the ListView is changed on the UI thread.
        ' It only adds entries.
        ListView1.Items.Add(text)
    End Sub
End Class
