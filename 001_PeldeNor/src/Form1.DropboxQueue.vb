Imports System.IO
Imports System.Threading
Imports System.Data.SqlServerCe
Imports Ionic.Zip

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Worker body. It reads settings and the stored cloud token, then walks every row of
    ''' uebersicht. By Backuptyp it uploads a file or folder ("Datei", "COMP"), deletes a remote
    ''' entry ("Farbe") or renames one ("Namensänderung").
    ''' </summary>
    Private Sub RunBackup4(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _dropboxWorker.DoWork

        Thread.Sleep(135)
        ' Runs only while CheckBox5 is checked and label5 reads "processing"; otherwise
        ' cancellation is requested and nothing else happens.
        If _dropboxCheckBox.Checked = True And _dropboxWorkerLabel.Text = "processing" Then
        Else
            _dropboxWorker.CancelAsync()
            If _dropboxWorker.CancellationPending = True Then
                Exit Sub
            End If
            Exit Sub
        End If

        Me.Invoke(New UiCallback(AddressOf SetRunningState), "processing")

        Dim access = New AppLimit.CloudComputing.SharpBox.CloudStorage
        Dim config As AppLimit.CloudComputing.SharpBox.ICloudStorageConfiguration
        Dim token As AppLimit.CloudComputing.SharpBox.ICloudStorageAccessToken

        config = AppLimit.CloudComputing.SharpBox.CloudStorage.GetCloudConfigurationEasy(AppLimit.CloudComputing.SharpBox.nSupportedCloudConfigurations.DropBox)
        ' The trailing backslash lets "Settings.ini" be appended directly.
        Dim path2 As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        If Not path2.EndsWith("\") Then
            path2 = path2 & "\"
        End If

        Try
            ' FileShare.None opens Settings.ini exclusively. If another handle has it open,
            ' the read fails and only the message below is shown.
            Using fs As IO.FileStream = IO.File.Open(path2 & "Settings.ini", IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
                token = access.DeserializeSecurityToken(fs)
            End Using
        Catch ex As Exception
            MsgBox("Logindaten nicht mehr gültig oder nicht vorhanden. Bitte neu anmelden.")
        End Try

        Dim storageresult As AppLimit.CloudComputing.SharpBox.ICloudStorageAccessToken = access.Open(config, token)
        Dim storageaktuell As String = String.Empty

        Me.Invoke(New UiCallback(AddressOf StartAnimation), "processing")

        ' verb1 keeps the reader over uebersicht open for the whole loop, so writes inside it
        ' go through verb2 and the count through verb3.
        Dim verb1 As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False")
        Dim verb2 As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False")
        Dim verb3 As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False")
        Dim command As SqlCeCommand
        Dim counterCmd As SqlCeCommand
        Dim BackupAbfrage As String
        Dim reader As SqlCeDataReader

        Dim path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If Not path.EndsWith("\") Then
            path = path & "\"
        End If

        Dim tmpPath As String = path & "ClientPayloadTemp\"

        Dim originalverzeichnis As String = String.Empty
        Dim laufwerk As String = String.Empty
        Dim verzeichnis As String = String.Empty
        Dim customdestination As String = String.Empty
        Dim originalname As String = String.Empty
        Dim dbFilelength As Long = 0
        Dim backuptyp As String = String.Empty
        Dim suppressor As String = String.Empty
        Dim namechanged As String = String.Empty
        ' This is read before any Try, so non-numeric text in tbx0 throws out of the worker.
        Dim retrycount As Integer = CInt(tbx0.Text)

        Dim alle_dateien_verschluesseln As Boolean = False
        Dim systemsperren As Boolean = False
        Dim systemshutdown As Boolean = False
        Dim original_datei_loeschen As Boolean = False
        Dim encryptiontype As String = String.Empty
        Dim verschluesselt As Boolean = False
        Dim dateiname As String = String.Empty
        Dim zielname As String = String.Empty
        Dim zieldateiname As String = String.Empty
        Dim verzeichnisname As String = String.Empty
        Dim existingcheck As String
        Dim checker As String
        Dim renamechecker As String

        If _dropboxWorker.CancellationPending = True Then
            Thread.Sleep(1000)
            Exit Sub
        End If

        Dim zipt As Boolean = False

        Try
            verb1.Open()

            BackupAbfrage = "SELECT * FROM program_settings"
            command = New SqlCeCommand(BackupAbfrage, verb1)
            command.ExecuteNonQuery()

            reader = command.ExecuteReader()
            ' Every row overwrites the values, so the last row of program_settings wins. NULL
            ' columns keep False or empty.
            While reader.Read()
                If Not (IsDBNull(reader.Item("program_useencr"))) Then verschluesselt = CBool(reader.Item("program_useencr"))
                If Not (IsDBNull(reader.Item("program_encpw"))) Then encryptiontype = CStr(reader.Item("program_encpw"))
                If Not (IsDBNull(reader.Item("program_encall"))) Then alle_dateien_verschluesseln = CBool(reader.Item("program_encall"))
                If Not (IsDBNull(reader.Item("program_encrkontext"))) Then systemsperren = CBool(reader.Item("program_encrkontext"))
                If Not (IsDBNull(reader.Item("program_shutdown"))) Then systemshutdown = CBool(reader.Item("program_shutdown"))
                If Not (IsDBNull(reader.Item("program_origloeschen"))) Then original_datei_loeschen = CBool(reader.Item("program_origloeschen"))
                If Not (IsDBNull(reader.Item("program_zipintegre"))) Then zipt = CBool(reader.Item("program_zipintegre"))
            End While
            reader.Close()
            verb1.Close()
        Catch ex1 As Exception
            MsgBox(ex1.Message)
        End Try


        ' CStr(Now) follows the current culture. ':' becomes '.' and spaces become '-', so a
        ' time 14:05:09 becomes 14.05.09, and date and time are joined by '-'. Other
        ' separators the culture uses stay as they are.
        Dim timestampname As String = CStr(Now)
        timestampname = timestampname.Replace(":"c, "."c)
        timestampname = timestampname.Replace("/"c, "."c)
        timestampname = "\" & timestampname.Replace(" "c, "-"c)

        Dim timechecker As Boolean = False

        verb2.Open()

        BackupAbfrage = "SELECT program_jobzeit FROM program_settings"
        command = New SqlCeCommand(BackupAbfrage, verb2)
        command.ExecuteNonQuery()

        reader = command.ExecuteReader()
        While reader.Read()
            If Not (IsDBNull(reader.Item("program_jobzeit"))) Then timechecker = CBool(reader.Item("program_jobzeit"))
        End While

        ' Without program_jobzeit the timestamp is empty, so folders are created and files
        ' uploaded under the root instead of a per-run folder.
        If timechecker = False Then
            timestampname = String.Empty
        End If

        verb2.Close()

        Dim counter As Integer = 0
        Dim anzahl As Integer = 0

        Try
            verb3.Open()

            Dim counterStr As String
            Dim counterCmd1 As String = "SELECT ID FROM uebersicht"
            counterCmd = New SqlCeCommand(counterCmd1, verb3)
            counterCmd.ExecuteNonQuery()

            ' ExecuteScalar gives the first column of the first row, so this is that row's ID.
            ' With no rows it returns Nothing, which CInt turns into 0.
            anzahl = CInt(counterCmd.ExecuteScalar())
            verb3.Close()

            Me.Invoke(New UiCallback(AddressOf ShowFileCount), anzahl.ToString)

            Me.Invoke(New UiCallback(AddressOf ShowProgress), "processing")

            verb1.Open()

            counterStr = "SELECT * FROM uebersicht"
            counterCmd = New SqlCeCommand(counterStr, verb1)
            counterCmd.ExecuteNonQuery()

            reader = counterCmd.ExecuteReader()

            While reader.Read()
                If Not (IsDBNull(reader.Item("ID"))) Then dbFilelength = CLng(reader.Item("ID"))
                ' Variables are not reset per row, so a NULL column keeps the value from the
                ' previous row.
                If Not (IsDBNull(reader.Item("Verzeichnis"))) Then verzeichnis = CStr(reader.Item("Verzeichnis")) : originalverzeichnis = CStr(reader.Item("Verzeichnis"))
                If Not (IsDBNull(reader.Item("Original_Verzeichnis"))) Then customdestination = CStr(reader.Item("Original_Verzeichnis"))
                If Not (IsDBNull(reader.Item("Backuptyp"))) Then backuptyp = CStr(reader.Item("Backuptyp"))

                If Not originalverzeichnis = String.Empty Then
                    Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), originalverzeichnis)
                    Me.Invoke(New UiCallback(AddressOf ClearDetails), String.Empty)
                End If

                verzeichnisname = originalverzeichnis
                ' This sanitized name is the key for Last_Write and for the DELETE below; for
                ' example "a|b" becomes "a-b".
                If originalverzeichnis.Contains("|") = True Then
                    verzeichnisname = originalverzeichnis.Replace("|", "-")
                End If

                ' Checked once per row. A cancellation deletes the encrypted temp file of the
                ' previous row before returning.
                If _dropboxWorker.CancellationPending = True Then
                    Thread.Sleep(1000)
                    reader.Close()
                    verb1.Close()

                    If verschluesselt = True Then
                        Try
                            File.Delete(zielname)
                        Catch eR As Exception
                            MsgBox(eR.Message)
                        End Try
                    End If

                    Me.Invoke(New UiCallback(AddressOf SetRunningState), "processing")
                    Exit Sub
                End If

                Application.DoEvents()

                Try
                    Me.Invoke(New UiCallback(AddressOf ShowProgress), counter.ToString)
                Catch ex3 As Exception

                End Try
                counter += 1

                storageaktuell = verzeichnis

                If backuptyp = "Datei" Or backuptyp = "COMP" Then

                    dateiname = verzeichnis
                    zielname = path & "\ClientPayloadTemp\" & System.IO.Path.GetFileName(dateiname)         'Name in Temp
                    zieldateiname = path & "\ZippedPayload\" & System.IO.Path.GetFileName(dateiname)        'Zip Name -Zippedpayload-
                    If Not System.IO.Directory.Exists(path & "\ClientPayloadTemp\") Then System.IO.Directory.CreateDirectory(path & "\ClientPayloadTemp\")      'Ordner
                    If Not System.IO.Directory.Exists(path & "\ZippedPayload\") Then System.IO.Directory.CreateDirectory(path & "\ZippedPayload\")              'Ordner

                    If PathAccessible(dateiname) Then

                        ' Zips into ClientPayloadTemp. From here on both the source and the
                        ' target name point at the .zip.
                        If zipt = True Then
                            Using zip2 As ZipFile = New ZipFile
                                zip2.AddFile(dateiname)
                                zip2.Save(zielname & ".zip")
                            End Using
                            dateiname = zielname & ".zip"
                            zielname = zielname & ".zip"
                        End If

                        Application.DoEvents()

                        If verschluesselt = True Then
                            Dim crypter As New FileEncryptor

                            ' The flags are not exclusive. Each one that is set makes its own
                            ' Encrypt call with its mode, in the order written.
                            If alle_dateien_verschluesseln = True Then crypter.Encrypt(dateiname, zielname, encryptiontype, FileEncryptor.EncryptionMode.AuditKeySize, 4096)
                            If systemsperren = True Then crypter.Encrypt(dateiname, zielname, encryptiontype, FileEncryptor.EncryptionMode.Keysize128, 4096)
                            If systemshutdown = True Then crypter.Encrypt(dateiname, zielname, encryptiontype, FileEncryptor.EncryptionMode.Keysize256, 4096)
                            If original_datei_loeschen = True Then crypter.Encrypt(dateiname, zielname, encryptiontype, FileEncryptor.EncryptionMode.Keysize1024, 4096)

                            Application.DoEvents()
                        Else
                            If zipt = True Then
                                Try
                                    Rename(dateiname, dateiname & ".tmp")
                                    zielname = dateiname & ".tmp"
                                Catch ex5 As Exception
                                    MsgBox(ex5.Message)
                                End Try

                            Else
                                zielname = dateiname
                            End If
                        End If
                    Else 'Verzeichnis

                        ' Waits while ReadCounter() returns 1: once for 7827 ms, then every
                        ' 2709 ms, with no upper bound.
                        If ReadCounter() = 1 Then
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Cloudordner wird aktualisiert.")
                            System.Threading.Thread.Sleep(7827)

                            'Warten bis aktuell nicht geändert
                            While ReadCounter() = 1
                                System.Threading.Thread.Sleep(2709)
                            End While
                        End If

                        LogToDatabase("processing")

                        Invoke(New MethodInvoker(Sub() TextBox1.ForeColor = Color.Blue))

                        If File.Exists(dateiname) Then

                            Dim filepath As String
                            Dim flp1 As String
                            Dim control As String
                            Dim sw As StreamWriter
                            Dim sr As StreamReader

                            filepath = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                            If Not filepath.EndsWith("\") Then filepath = filepath & "\"

                            ' Hand-off through files in the common application data folder.
                            ' Line one is the source path, line two the ZippedPayload path
                            ' that the zip step below reads.
                            flp1 = filepath & "SWXDATA.txt"
                            sw = New StreamWriter(flp1, False)
                            sw.WriteLine(dateiname)
                            sw.WriteLine(zieldateiname)
                            sw.Close()

                            flp1 = filepath & "focus.txt"
                            control = String.Empty

                            Try
                                ' Loops until the text of focus.txt before the first "#" is
                                ' exactly "true". WriteLine adds a line break, so the other
                                ' side must write "true" followed by "#" or by nothing. A
                                ' missing or locked file throws, which ends the wait after a
                                ' message box.
                                While Not control = "true"
                                    sr = New StreamReader(flp1)
                                    Dim inStr As String
                                    inStr = sr.ReadToEnd()
                                    Dim inStrOut() As String
                                    inStrOut = Split(inStr, "#")
                                    control = inStrOut(0)
                                    sr.Close()

                                    Application.DoEvents()
                                    Thread.Sleep(1000)
                                End While
                            Catch ea As Exception
                                MsgBox(ea.Message)
                            End Try

                            Application.DoEvents()
                            ' Resets the flag so the next directory row waits for a fresh
                            ' "true".
                            sw = New StreamWriter(flp1, False)
                            sw.WriteLine("false")
                            sw.Close()
                        End If

                        Invoke(New MethodInvoker(Sub() TextBox1.ForeColor = Color.Black))
                        LogToDatabase("processing")

                        Application.DoEvents()

                        If zipt = True Then
                            Using Zip2 As ZipFile = New ZipFile
                                ' Stores the entry under the original path rather than the
                                ' temp file's name.
                                Zip2.AddFile(zieldateiname).FileName = verzeichnis
                                Zip2.Save(zieldateiname & ".zip")
                            End Using

                            Try
                                ' Only the .zip is kept; a failed delete is ignored.
                                File.Delete(zieldateiname)
                            Catch ex8 As Exception
                            End Try

                            zielname = zielname & ".zip"
                            zieldateiname = zieldateiname & ".zip"

                            Application.DoEvents()
                        End If

                        If verschluesselt = True Then
                            Dim crypter As New FileEncryptor

                            If alle_dateien_verschluesseln = True Then crypter.Encrypt(zieldateiname, zielname, encryptiontype, FileEncryptor.EncryptionMode.AuditKeySize, 4096)
                            If systemsperren = True Then crypter.Encrypt(zieldateiname, zielname, encryptiontype, FileEncryptor.EncryptionMode.Keysize128, 4096)
                            If systemshutdown = True Then crypter.Encrypt(zieldateiname, zielname, encryptiontype, FileEncryptor.EncryptionMode.Keysize256, 4096)
                            If original_datei_loeschen = True Then crypter.Encrypt(zieldateiname, zielname, encryptiontype, FileEncryptor.EncryptionMode.Keysize1024, 4096)

                            Application.DoEvents()
                        Else
                            zielname = zieldateiname
                        End If
                    End If

                    Try
                        ' Strips a three-character drive prefix such as "C:\", so
                        ' "C:\Data\a.txt" becomes "Data/a.txt". Shorter paths throw and are
                        ' logged by the outer Catch.
                        suppressor = verzeichnis.Remove(0, 3) 'c:\
                        suppressor = suppressor.Replace("\"c, "/"c)

                        Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), originalname & suppressor)
                        Try

                            Application.DoEvents()

                            If My.Computer.FileSystem.FileExists(zielname) Then

                                Try
                                    ' Remote folder from the local path: cut at the last
                                    ' backslash, turn backslashes into slashes, then drop the
                                    ' drive letter and colon. For example "C:\Data\a.txt"
                                    ' becomes "/Data". A path without a backslash makes Remove
                                    ' throw.
                                    existingcheck = verzeichnis.Remove(verzeichnis.LastIndexOf("\"))
                                    existingcheck = existingcheck.Replace("\"c, "/"c)
                                    existingcheck = existingcheck.Remove(0, 2)

                                    access.CreateFolder(timestampname & existingcheck)
                                    access.UploadFile(zielname, timestampname & existingcheck)

                                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Vorhanden mit " & storageaktuell)
                                Catch ex6 As Exception
                                    ' Any failure in folder creation or upload ends the whole
                                    ' run, not just this row, after the encrypted temp file is
                                    ' removed.
                                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Check fehlgeschlagen")
                                    If verschluesselt = True Then
                                        Try
                                            File.Delete(zielname)
                                        Catch ex6A As Exception

                                        End Try
                                    End If

                                    Me.Invoke(New UiCallback(AddressOf SetRunningState), "processing")
                                    Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "Datei ist bereits/Cancel")
                                    Exit Sub
                                End Try

                            End If

                            ' For directory rows the remote folder is created, and a failure
                            ' is taken as the folder already existing.
                            If My.Computer.FileSystem.DirectoryExists(verzeichnis) Then
                                Try
                                    suppressor = suppressor.Replace("\"c, "/"c)
                                    access.CreateFolder(timestampname & "\" & suppressor)
                                Catch ex10 As Exception
                                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Verzeichnis existiert bereits")
                                End Try

                            End If
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Dateien konnten nicht zugeordnet werden: ")
                        End Try

                        Application.DoEvents()

                        Try
                            verb2.Open()
                            BackupAbfrage = "UPDATE uebersicht SET On_Server = @verzeichnis WHERE ID = @id;"

                            command = New SqlCeCommand(BackupAbfrage, verb2)
                            command.Parameters.AddWithValue("@verzeichnis", originalverzeichnis)
                            command.Parameters.AddWithValue("@id", dbFilelength)
                            command.ExecuteNonQuery()

                            Try
                                BackupAbfrage = "UPDATE uebersicht SET Last_Write = @verzeichnis, LW_Path = @zeit WHERE ID = @id;"

                                command = New SqlCeCommand(BackupAbfrage, verb2)
                                command.Parameters.AddWithValue("@verzeichnis", verzeichnisname)
                                command.Parameters.AddWithValue("@id", dbFilelength)
                                ' Last_Write receives the sanitized path and LW_Path the last
                                ' write time as text. A failure here is ignored and leaves the
                                ' On_Server update in place.
                                command.Parameters.AddWithValue("@zeit", CStr(File.GetLastWriteTime(originalverzeichnis)))
                                command.ExecuteNonQuery()
                            Catch ex11 As Exception
                            End Try

                            verb2.Close()
                        Catch exD As Exception
                            verb2.Close()
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Fehler bei Neuer Datei: " & exD.Message)
                        End Try

                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Datei" & ex.Message)
                    End Try
                End If

                If backuptyp = "Farbe" Then
                    Try
                        ' With the drive removed, "C:\Data\a.txt" gives the remote path
                        ' "/Data/a.txt", without the timestamp folder.
                        suppressor = verzeichnis.Remove(0, 3)   '\Source

                        Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), originalname & suppressor)

                        checker = "\" & originalname & suppressor
                        checker = checker.Replace("\"c, "/"c)

                        Application.DoEvents()
                        Try
                            access.DeleteFileSystemEntry(checker)
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), checker & " wurde gelöscht")
                        Catch ex12 As Exception
                            ' Delete errors are logged only when timestamped folders are off.
                            If timechecker = False Then
                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), "DEL : " & ex12.Message)
                            End If
                        End Try
                    Catch ex2 As Exception
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), "DEL : " & ex2.Message)
                    End Try

                    ' The row is removed from uebersicht even when the remote delete failed.
                    Try
                        verb2.Open()
                        BackupAbfrage = "DELETE FROM uebersicht WHERE Verzeichnis=@verzeichnis;"
                        command = New SqlCeCommand(BackupAbfrage, verb2)
                        command.Parameters.AddWithValue("@verzeichnis", verzeichnisname)
                        command.ExecuteNonQuery()
                        verb2.Close()
                    Catch exD As Exception
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Fehler bei Löschen aus DB: " & exD.Message)
                    End Try

                End If

                If backuptyp = "Namensänderung" Then

                    Try

                        ' Original_Verzeichnis minus its drive is the remote entry, and the
                        ' last segment of Verzeichnis is the new name. For example,
                        ' "C:\Data\old.txt" and "C:\Data\new.txt" rename "/Data/old.txt" to
                        ' "new.txt".
                        namechanged = customdestination.Remove(0, 3)      'Target
                        suppressor = verzeichnis.Remove(0, 3)  'Source
                        suppressor = suppressor.Remove(0, suppressor.LastIndexOf("\") + 1)

                        renamechecker = "\" & originalname & namechanged
                        renamechecker = renamechecker.Replace("\"c, "/"c)

                        Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), originalname & namechanged)
                        Application.DoEvents()

                        ' Both branches attempt the same rename and differ only in how a
                        ' failure is logged.
                        If My.Computer.FileSystem.FileExists(originalname & namechanged) Then
                            Try
                                access.RenameFileSystemEntry(renamechecker, suppressor)
                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Datei wurde umbenannt")
                            Catch ex14 As Exception
                                If timechecker = False Then
                                    Me.Invoke(New UiCallback(AddressOf AddLogEntry), "File rename Error: " & ex14.Message)
                                End If
                            End Try
                        Else
                            Try
                                access.RenameFileSystemEntry(renamechecker, suppressor)
                            Catch ex19 As Exception
                                Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Umbenennen der Datei nicht möglich: " & ex19.Message)
                            End Try
                        End If

                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Fehler: " & ex.Message)
                    End Try

                    Try
                        Application.DoEvents()
                        Try
                            verb2.Open()

                            BackupAbfrage = "UPDATE uebersicht SET Verzeichnis_Kompare=" & CStr(dbFilelength) & ""

                            command = New SqlCeCommand(BackupAbfrage, verb2)
                            command.ExecuteNonQuery()
                            verb2.Close()

                        Catch ex8 As Exception
                            Me.Invoke(New UiCallback(AddressOf AddLogEntry), ex8.Message)
                        End Try

                    Catch ex As Exception
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), "Fehler beim Bearbeiten der Datei: " & ex.Message)
                    End Try
                End If

                ' While JobStateLabel reads "processing", the run stops after the current row
                ' and StopBackupRun is called.
                If JobStateLabel.Text = "processing" Then
                    Try
                        verb2.Open()
                        BackupAbfrage = ""
                        command = New SqlCeCommand(BackupAbfrage, verb2)
                        command.ExecuteNonQuery()
                        verb2.Close()
                    Catch ex15 As Exception
                        Me.Invoke(New UiCallback(AddressOf AddLogEntry), ex15.Message)
                    End Try

                    Me.Invoke(New UiCallback(AddressOf StopBackupRun), "processing")
                    Exit Sub
                End If

                ' A cancellation of the local worker also ends this run, after closing the
                ' reader and removing the encrypted temp file.
                If _localWorker.CancellationPending = True Then
                    Thread.Sleep(1000)
                    reader.Close()
                    verb1.Close()

                    If verschluesselt = True Then
                        Try
                            File.Delete(zielname)
                        Catch ex As Exception
                        End Try
                    End If

                    Me.Invoke(New UiCallback(AddressOf SetRunningState), "processing")
                    Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "Datei ist bereits/Cancel")
                    Me.Invoke(New UiCallback(AddressOf FinishRun), String.Empty)
                    Exit Sub
                End If

                ' Per-row cleanup. File.Delete on a missing file does not throw, so these
                ' steps run whether or not each file was produced.
                If verschluesselt = True Then
                    Try
                        File.Delete(zielname)
                    Catch ex As Exception

                    End Try
                End If

                Try
                    File.Delete(zieldateiname)
                Catch ex As Exception

                End Try

                If zipt = True Then
                    Try
                        File.Delete(zielname)
                    Catch ex As Exception

                    End Try
                End If

            End While

            reader.Close()
            verb1.Close()

        Catch ex99 As Exception
            Me.Invoke(New UiCallback(AddressOf SetRunningState), "processing")
            Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "Datei ist bereits/Cancel")
            Me.Invoke(New UiCallback(AddressOf AddLogEntry), ex99.Message)
            access.Close()
        End Try

        'Fertig Message

        Try
            Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), "Datei ist bereits/Cancel")
            Me.Invoke(New UiCallback(AddressOf SetRunningState), "processing")

        Catch ex20 As Exception
            MsgBox(ex20.Message)
        End Try

        access.Close()
        Me.Invoke(New UiCallback(AddressOf FinishRun), String.Empty)

    End Sub
End Class
