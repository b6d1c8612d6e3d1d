' Backs up one folder tree file by file, optionally zipping each file and encrypting it with a
' password before copying it to the destination. Settings come from a local settings database,
' read again on every call. Files this process can read are staged directly. Unreadable ones are
' handed to an outside helper through two files in the common application data folder, then taken
' from SBVersionen once the helper reports it is done. Staged zips and encrypted copies live in
' Verschluesseltebackups under the program folder, UI updates go through Invoke, and a pending
' cancellation on _worker1 stops the run between files.
Imports System.Data.SqlServerCe
Imports System.IO
Imports Ionic.Zip


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recurses into subfolders, and each call rereads the settings. With bOverWrite False, a file
    ''' whose plain name already exists at the destination is skipped. With True, the mode checks
    ''' further down decide.
    ''' </summary>
    Public Sub CopyFolder(ByVal sSrcPath As String, ByVal sDestPath As String, Optional ByVal bSubFolder As Boolean = True, Optional ByVal bOverWrite As Boolean = True)

        Dim passwort As String = String.Empty
        Dim mitpasswort As Boolean = False


        Dim starkeverschluesselung As Boolean = False
        Dim bitverschluesselung As Boolean = False

        Dim verz As Boolean = False
        Dim old As Boolean = False
        Dim disableDAT As Boolean = False

        ' appPath is given a trailing backslash, so the settings file is looked up directly beside
        ' the executable.
        Dim appPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        If Not appPath.EndsWith("\") Then
            appPath = appPath + "\"
        End If

        Dim addatabasepath As String = appPath + "WindowsSettings.sdf"

        Dim verbindung As New SqlCeConnection("Data Source=" + addatabasepath + ";") 'Verbindung zur Datenbank

        Dim sql As String 'eigentliche SQL-Abfrage
        Dim reader As SqlCeDataReader
        Dim kommando As SqlCeCommand

        Try

            ' Every row is read and later rows overwrite earlier ones. A DBNull column keeps the
            ' default. Without the settings file all defaults stay, so the backup then runs
            ' unzipped and unencrypted.
            sql = "Select * from ALLEEINSTELLUNGEN"


            verbindung.Open()
            kommando = New SqlCeCommand(sql, verbindung)
            kommando.ExecuteNonQuery()
            reader = kommando.ExecuteReader()
            While reader.Read()
                If Not IsDBNull(reader("mitpasswort")) Then
                    mitpasswort = reader("mitpasswort")
                End If

                If Not IsDBNull(reader("passwort")) Then
                    passwort = reader("passwort")
                End If

                If Not IsDBNull(reader("verschluesseln")) Then
                    starkeverschluesselung = reader("verschluesseln")
                End If

                If Not IsDBNull(reader("bitverschluesselung")) Then
                    bitverschluesselung = reader("bitverschluesselung")
                End If


                If Not IsDBNull(reader("odsverzeichnis")) Then
                    verz = reader("odsverzeichnis")
                End If

                If Not IsDBNull(reader("odsold")) Then
                    old = reader("odsold")
                End If


                If Not IsDBNull(reader("disableDAT")) Then
                    disableDAT = reader("disableDAT")
                End If

            End While
            reader.Close()

            verbindung.Close()

        Catch ex As Exception
            ' A settings file that can't be read stops this folder, rather than copying it without
            ' the zip and encryption that the file may ask for.
            If File.Exists(addatabasepath) Then
                Me.Invoke(New UiCallback(AddressOf backuplog), "Error reading settings: " + ex.Message)
                Exit Sub
            End If
        End Try

        ' Staging folder for zips and encrypted copies, created before any file needs it.
        If Not IO.Directory.Exists(appPath + "\Verschluesseltebackups\") Then
            IO.Directory.CreateDirectory(appPath + "\Verschluesseltebackups\")
        End If

        Dim neu As String = String.Empty
        Dim neudat As String = String.Empty
        Dim neuverschluesselt As String = String.Empty


        appPath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        If Not appPath.EndsWith("\") Then
            appPath = appPath + "\"
        End If

        ' Creating the destination here also creates each subfolder level as the recursion reaches
        ' it.
        If Not IO.Directory.Exists(sDestPath) Then
            IO.Directory.CreateDirectory(sDestPath)
        End If

        ' Only the files directly in sSrcPath are listed here, and the recursion at the end
        ' handles subfolders.
        Dim FileList As String() = IO.Directory.GetFiles(sSrcPath)

        Dim dateiinsb As String = String.Empty
        Dim neuverschluesseldatei As String = String.Empty
        Dim dateiprüfung As String = String.Empty


        For i As Integer = 0 To FileList.Length - 1
            ' Cancellation is checked once per file, before the file is touched. Exit Sub leaves
            ' only this call, so a parent call moves on to its next subfolder, where the first
            ' file meets the same check.
            If _worker1.CancellationPending = True Then

                BackupCounter = BackupCounter + 1
                Me.Invoke(New UiCallback(AddressOf alleicons), "false")
                Me.Invoke(New UiCallback(AddressOf ShowCopyAction), "false")
                Me.Invoke(New UiCallback(AddressOf icon4), "false")
                Me.Invoke(New UiCallback(AddressOf erhoeheanzahl), "false")
                Me.Invoke(New UiCallback(AddressOf icon3), "false")
                Exit Sub
            Else


                Application.DoEvents()
                Dim FileN As String = IO.Path.GetFileName(FileList(i))
                Me.Invoke(New UiCallback(AddressOf statusprüfungupload), FileList(i))
                dateiinsb = FileList(i)

                ' Staging path with the same file name. It is the encryption target, and with
                ' disableDAT that name plus .7z is the zip.
                neuverschluesseldatei = appPath + "\Verschluesseltebackups\" + IO.Path.GetFileName(dateiinsb)

                ' Where the outside helper puts its copy of a file this process cannot read. For
                ' readable files it only names a path for the cleanup at the end.
                dateiprüfung = appPath + "\SBVersionen\" + IO.Path.GetFileName(dateiinsb)

                If Not IO.Directory.Exists(appPath + "\Verschluesseltebackups\") Then
                    IO.Directory.CreateDirectory(appPath + "\Verschluesseltebackups\")
                End If

                If Not IO.Directory.Exists(appPath + "\SBVersionen\") Then
                    IO.Directory.CreateDirectory(appPath + "\SBVersionen\")
                End If

                ' Readable files are zipped or encrypted in place here. Anything else goes through
                ' the helper branch below.
                If PathAccessible(dateiinsb) = True Then

                    Try

                        If disableDAT = True Then

                            Using zip2 As ZipFile = New ZipFile
                                zip2.AddFile(dateiinsb)
                                zip2.Save(neuverschluesseldatei + ".7z")
                            End Using
                            dateiinsb = neuverschluesseldatei + ".7z"
                            ' The cleanup below deletes the zip once it is copied.
                            dateiprüfung = dateiinsb

                        End If
                    Catch ex As Exception
                        ' On failure dateiinsb still points at the original file, which is then
                        ' encrypted or copied as it is.
                        Me.Invoke(New UiCallback(AddressOf backuplog), "Error zipping file" + ex.Message)
                    End Try

                    ' Each enabled mode is called with the same source and target, in the order
                    ' strong, bit, ODS, old. The target in Verschluesseltebackups is what gets
                    ' copied and is deleted afterwards.
                    If mitpasswort = True Then
                        Dim enc As New FileEncryptor
                        If starkeverschluesselung = True Then
                            enc.Encrypt(dateiinsb, neuverschluesseldatei, passwort, FileEncryptor.EncryptionMode.starkverschluesseln, 4096)

                        End If
                        If bitverschluesselung = True Then
                            enc.Encrypt(dateiinsb, neuverschluesseldatei, passwort, FileEncryptor.EncryptionMode.bitverschluesseln, 4096)

                        End If
                        If verz = True Then
                            enc.Encrypt(dateiinsb, neuverschluesseldatei, passwort, FileEncryptor.EncryptionMode.ODSVerschluesseln, 4096)

                        End If
                        If old = True Then
                            enc.Encrypt(dateiinsb, neuverschluesseldatei, passwort, FileEncryptor.EncryptionMode.alleverschluesseln, 4096)

                        End If

                        Application.DoEvents()
                    Else
                        ' Without a password the staged source, which is the file itself or its
                        ' zip, is copied directly. The password-only delete further down then
                        ' leaves it in place.
                        neuverschluesseldatei = dateiinsb
                    End If
                Else

                    ' A return of 1 makes this wait, checking every 327 ms, until ReadCounter
                    ' returns something else, before a new request is written.
                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf backuplog), "Saving SBBCTL.dat")
                        While ReadCounter() = 1
                            System.Threading.Thread.Sleep(327)

                        End While
                    End If
                    'Erstellen der Sicherungstelegramm datei
                    LogToDatabase("Update meta-data")


                    Invoke(New MethodInvoker(Sub() lblstatusGroesse.ForeColor = Color.Blue))


                    Dim verzeichnis2 As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not verzeichnis2.EndsWith("\") Then
                        verzeichnis2 = verzeichnis2 + "\"
                    End If


                    ' Request file for the helper: line one is the file to fetch, line two is
                    ' where to put it. It is overwritten rather than appended, so it holds only
                    ' the current file.
                    Dim datei As String = verzeichnis2 + "permanentes_backuptelegram.dat"

                    Dim sw As New StreamWriter(datei, False)


                    sw.WriteLine(dateiinsb)
                    sw.WriteLine(dateiprüfung)

                    sw.Close()

                    ' From here on datei is the status file that the helper writes.
                    datei = verzeichnis2 + "permanentes_backuptelegramstatus.dat"


                    Dim eintrag As String = String.Empty

                    Try
                        ' Polls every 5 seconds until the first line of the status file reads
                        ' "backup_beendet". The loop ends only then. A status file that can't
                        ' be read yet counts as not done.
                        Do While eintrag <> "backup_beendet"
                            Try
                                Dim sr As StreamReader = New StreamReader(datei)
                                Dim line As String = sr.ReadToEnd()
                                Dim arr() As String = Split(line, vbNewLine)
                                eintrag = arr(0)


                                sr.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(5000)
                        Loop

                    Catch ex As Exception
                        ' Only errors outside the inner Try reach this point, because the inner
                        ' one swallows every read failure.
                        MsgBox("Update meta-data" + ex.Message)
                    End Try
                    Application.DoEvents()
                    ' Resets the status to nicht frei, so the next file's poll does not find the
                    ' old backup_beendet and go on at once.
                    sw = New StreamWriter(datei, False)
                    sw.WriteLine("nicht frei")
                    sw.Close()
                    Invoke(New MethodInvoker(Sub() lblstatusGroesse.ForeColor = Color.Black))
                    LogToDatabase("false")

                    Application.DoEvents()

                    Try
                        If disableDAT = True Then
                            Using zip2 As ZipFile = New ZipFile
                                ' The entry is named after the full source path, not after the
                                ' path of the helper's copy.
                                zip2.AddFile(dateiprüfung).FileName = FileList(i).ToString()
                                zip2.Save(neuverschluesseldatei + ".7z")
                            End Using
                            ' neu keeps the helper's copy so it can be deleted once dateiprüfung
                            ' points at the zip.
                            neu = dateiprüfung
                            dateiprüfung = neuverschluesseldatei + ".7z"
                        End If
                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf backuplog), "Error zipping file" + ex.Message)
                    End Try

                    If mitpasswort = True Then


                        Dim enc As New FileEncryptor

                        If starkeverschluesselung = True Then
                            enc.Encrypt(dateiprüfung, neuverschluesseldatei, passwort, FileEncryptor.EncryptionMode.starkverschluesseln, 4096)
                        End If
                        If bitverschluesselung = True Then
                            enc.Encrypt(dateiprüfung, neuverschluesseldatei, passwort, FileEncryptor.EncryptionMode.bitverschluesseln, 4096)

                        End If
                        If verz = True Then
                            enc.Encrypt(dateiprüfung, neuverschluesseldatei, passwort, FileEncryptor.EncryptionMode.ODSVerschluesseln, 4096)
                        End If
                        If old = True Then
                            enc.Encrypt(dateiprüfung, neuverschluesseldatei, passwort, FileEncryptor.EncryptionMode.alleverschluesseln, 4096)

                        End If
                        Application.DoEvents()
                    Else
                        ' Without a password the helper's copy, or its zip, is what gets copied.
                        neuverschluesseldatei = dateiprüfung
                    End If
                End If
                ' Zipped files land at the destination with .7z added to the name, while the
                ' existence check on the next line uses the name without it.
                Dim verschluesseltendung As String = String.Empty
                If disableDAT = True Then
                    verschluesseltendung = ".7z"
                End If


                ' With bOverWrite False and an existing same-named file, the copy, its log entry
                ' and the progress step are all skipped.
                If bOverWrite Or Not File.Exists(sDestPath + "\" + FileN) Then
                    Me.Invoke(New UiCallback(AddressOf ShowCopyAction), "Saving: " + FileList(i))
                    Application.DoEvents()

                    ' ComboZeiten is read on the UI thread through Invoke, and the Object it
                    ' returns is compared as text.
                    If Me.Invoke(New Func(Of String)(Function() ComboZeiten.Text)) = "Update meta-data" Then
                        ' Size and time are taken from the source file itself and from the
                        ' same-named destination file, not from the staged zip or encrypted copy.
                        If My.Computer.FileSystem.GetFileInfo(sDestPath + "\" + FileN).Exists Then
                            ' The file is copied when its size or its creation time differs from
                            ' the existing copy. A match on both skips it.
                            If Not (My.Computer.FileSystem.GetFileInfo(FileList(i)).Length = My.Computer.FileSystem.GetFileInfo(sDestPath + "\" + FileN).Length) Or Not (My.Computer.FileSystem.GetFileInfo(FileList(i)).CreationTimeUtc = My.Computer.FileSystem.GetFileInfo(sDestPath + "\" + FileN).CreationTimeUtc) Then
                                Try

                                    IO.File.Copy(neuverschluesseldatei, sDestPath + "\" + FileN + verschluesseltendung, True)
                                    Me.Invoke(New UiCallback(AddressOf backuplog), "File" + FileList(i) + " was uploaded to: " + sDestPath + "\" + FileN + verschluesseltendung)
                                Catch ex As Exception
                                    Me.Invoke(New UiCallback(AddressOf backuplog), "File" + ex.Message + "was not uploaded sucessfully")
                                End Try

                                Application.DoEvents()
                            End If
                        Else

                            Try
                                ' In this branch the log line is written before the copy, so it
                                ' appears even when the copy then fails.
                                Me.Invoke(New UiCallback(AddressOf backuplog), "File" + FileList(i) + " was uploaded to: " + sDestPath + "\" + FileN + verschluesseltendung)
                                IO.File.Copy(neuverschluesseldatei, sDestPath + "\" + FileN + verschluesseltendung, True)
                            Catch ex As Exception
                                Me.Invoke(New UiCallback(AddressOf backuplog), "File was moved to last files from last backup" + ex.Message + "was not uploaded sucessfully")
                            End Try

                        End If

                    Else


                        Try

                            Application.DoEvents()
                            Me.Invoke(New UiCallback(AddressOf backuplog), "File" + FileList(i) + " was uploaded to: " + sDestPath + "\" + FileN + verschluesseltendung)
                            IO.File.Copy(neuverschluesseldatei, sDestPath + "\" + FileN + verschluesseltendung, True)
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf backuplog), "File" + ex.Message + "was not uploaded sucessfully")
                        End Try

                    End If
                    Try
                        ' Advances the progress bar by one for each file that reached the copy
                        ' step, whether or not the copy succeeded.
                        Me.Invoke(New UiCallback(AddressOf erhoeheanzahl), (_progressBar2.Value + 1).ToString())
                    Catch eee As Exception
                        MsgBox(eee.Message)
                    End Try


                    Application.DoEvents()

                End If


                ' Only with a password is neuverschluesseldatei a separate staged file. Otherwise
                ' it names the file that was copied, which may be the source itself.
                If mitpasswort = True Then
                    Try 'Löschung der verschlüsselten Datei, falls mit Passwort gesichert wurde
                        System.IO.File.Delete(neuverschluesseldatei)
                    Catch ex As Exception

                    End Try
                End If
                Try
                    ' Removes the helper's copy or the zip that replaced it, or the zip of a file
                    ' that was read directly. File.Delete does nothing for a path that does not
                    ' exist, as with files that were read directly and not zipped.
                    System.IO.File.Delete(dateiprüfung)

                Catch ex As Exception

                End Try
                Try
                    If disableDAT = True Then
                        ' Deletes the helper's copy once it has been zipped. For readable files
                        ' neu is still empty, so File.Delete throws and the error is ignored.
                        System.IO.File.Delete(neu)
                    End If
                Catch ex As Exception

                End Try
            End If


        Next



        If bSubFolder Then
            Dim DirList As String() = IO.Directory.GetDirectories(sSrcPath)


            For i As Integer = 0 To DirList.Length - 1
                ' Skips a subfolder whose path equals the destination, so a destination inside the
                ' source is not backed up into itself. The match is an exact string comparison.
                If DirList(i) <> sDestPath Then
                    Application.DoEvents()
                    Dim SubFix As String = IO.Path.GetFileName(DirList(i))

                    ' Each subfolder is copied to a same-named folder under the destination, which
                    ' the recursive call creates. The omitted argument keeps recursion on.
                    CopyFolder(DirList(i), sDestPath + "\" + SubFix, , bOverWrite)
                    Application.DoEvents()
                End If
            Next
        End If



        Application.DoEvents()

    End Sub

End Class
