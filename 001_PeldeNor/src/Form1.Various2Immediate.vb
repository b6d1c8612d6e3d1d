' Runs one backup pass on a background worker. It reads encryption, network, target and archiving
' settings from a local SQL Server Compact database, opens a WebDAV store through SharpBox, and
' walks every file under each source folder listed in the pfad table. A readable file is
' optionally zipped and encrypted into a copy beside the executable. A file that PathAccessible
' rejects is handed to an outside process through two shared files, and the worker waits for the
' result. The prepared file is uploaded into a remote folder that mirrors its source path, and the
' local copies are deleted. All UI updates go through synchronous Invoke calls, and after a full
' pass the Feedback table decides whether two notification requests are sent.
Imports System.IO
Imports System.Data.SqlServerCe
Imports Ionic.Zip
Imports System.Threading
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'das Backup starten
    'hier startet das Backup im Thread
    Private Sub RunBackup16(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _worker10.DoWork
        Dim datenbank As SqlCeConnection
        Dim datenbankgebucht As SqlCeConnection
        Dim datbankbefehl As SqlCeCommand
        Dim ziel1 As String
        Dim ziel2 As String
        Dim ziel3 As String
        Dim quelle As String = String.Empty
        Dim eintrag As String = String.Empty
        Dim uname As String = String.Empty
        ' These four flags are loaded from the AES128, AES256, WinZIP and WinZIPAES columns, in
        ' that order. Each one selects an EncryptFile mode further down, and they only take effect
        ' when lock is True.
        Dim verschluesseln2 As Boolean = False
        Dim loeschen2 As Boolean = False
        Dim verschluesseln As Boolean = False
        Dim loeschen As Boolean = False
        Dim passwort As String = String.Empty
        Dim ordnername As String = String.Empty
        Dim ordnername2 As String = String.Empty
        Dim ordner7 As String = String.Empty
        Dim ordner9 As String = String.Empty
        Dim backuplabel As String = String.Empty
        Dim sql As String = String.Empty
        ' lock holds the verschluesselung column. When it is False, no EncryptFile call runs,
        ' whatever the four mode flags say.
        Dim lock As Boolean = False
        Dim index As String = String.Empty
        Dim optionen As String = String.Empty
        Dim zaehler As Integer
        Dim gesamtdateien As Long = 0
        Dim Netzwerkbenutzer As String = String.Empty
        Dim Netzwerkpasswort As String = String.Empty
        Dim zipdateien As Boolean = False

        'nur ausfuehren, wenn die Option gesetzt ist
        If _various2CheckBox.Checked = False Then
            'pruefen, ob das Backup abgebrochen wurde, wenn ja, Anzeige zuruecksetzen
            If Me._worker10.CancellationPending = True Then
                ' When the option box is unchecked, no backup runs. Only a pending cancel resets
                ' the display and raises BackupCounter, the same way the other exit paths do.
                Me.Invoke(New UiCallback(AddressOf uebertragungabbrechen2), "beendet")
                Me.Invoke(New UiCallback(AddressOf aktuelledateiausliste2), "")
                Me.Invoke(New UiCallback(AddressOf color2), "schwarz")
                Me.Invoke(New UiCallback(AddressOf uebertragungabbrechenvisible2), "beendet")

                ' BackupCounter is raised on the failure, cancel and normal-end paths. An
                ' unchecked option with no pending cancel leaves it unchanged.
                BackupCounter = BackupCounter + 1
            End If
            Exit Sub
        End If


        'hier gehts los
        Me.Invoke(New UiCallback(AddressOf uebertragungabbrechenvisible2), "1")
        ' Invoke is synchronous, so the display is reset and coloured blue before any database
        ' work starts.
        Me.Invoke(New UiCallback(AddressOf uebertragungabbrechen2), "beendet")
        Me.Invoke(New UiCallback(AddressOf dateinamenlistboxzuruecksetzen2), "beendet")
        Me.Invoke(New UiCallback(AddressOf color2), "blau")

        ' Both connections use the same database file. datenbank serves the short option reads,
        ' while datenbankgebucht stays open through the whole source loop because leser33 reads
        ' from it while files are processed.
        datenbank = New SqlCeConnection("Data Source=" & datenbankpfad & ";")
        datenbankgebucht = New SqlCeConnection("Data Source=" & datenbankpfad & ";")

        'Pfade zuruecksetzen
        ziel1 = String.Empty
        ziel2 = String.Empty
        ordner7 = String.Empty
        ordner9 = String.Empty
        backuplabel = String.Empty
        ziel3 = String.Empty

        'Eintraege zuruecksetzen
        verschluesseln = False
        loeschen = False
        verschluesseln2 = False
        loeschen2 = False
        passwort = String.Empty
        Netzwerkpasswort = String.Empty
        Netzwerkbenutzer = String.Empty
        lock = False

        'Namen des aktuellen Eintrages und Ort merken
        eintrag = String.Empty
        ordnername = String.Empty

        ' index is the executable's folder with a trailing backslash. All temporary zip and
        ' encrypted copies are written there.
        index = System.IO.Path.GetDirectoryName([System].Reflection.Assembly.GetExecutingAssembly().Location)
        If Not index.EndsWith("\") Then index = index & "\"
        optionen = index & "optionen.ini"
        quelle = String.Empty
        Application.DoEvents()

        zipdateien = False

        'welche Optionen wurden fuer die  Verschluesselung gesetzt?
        'Verschluesselung, AES und Passwort beziehen
        'schreiben in Variablen
        Try
            sql = "SELECT * FROM Optionen"
            datenbank.Open()
            datbankbefehl = New SqlCeCommand(sql, datenbank)
            datbankbefehl.ExecuteNonQuery()
            Dim leser As SqlCeDataReader
            leser = datbankbefehl.ExecuteReader()

            ' Columns are copied only when they are not NULL, so a NULL keeps the default False or
            ' empty value. If the table has several rows, the last row's values win.
            While leser.Read()
                If Not IsDBNull(leser.Item("verschluesselung")) Then
                    ' The Item value is converted implicitly to Boolean or String. A value that
                    ' cannot be converted throws into the Catch below and ends the run.
                    lock = leser.Item("verschluesselung")
                End If
                If Not IsDBNull(leser.Item("passwort")) Then
                    passwort = leser.Item("passwort")
                End If
                If Not IsDBNull(leser.Item("AES128")) Then
                    verschluesseln = leser.Item("AES128")
                End If
                If Not IsDBNull(leser.Item("AES256")) Then
                    loeschen = leser.Item("AES256")
                End If
                If Not IsDBNull(leser.Item("WinZIP")) Then
                    verschluesseln2 = leser.Item("WinZIP")
                End If
                If Not IsDBNull(leser.Item("WinZIPAES")) Then
                    loeschen2 = leser.Item("WinZIPAES")
                End If
                If Not IsDBNull(leser.Item("zip")) Then
                    zipdateien = leser.Item("zip")
                End If
            End While
            leser.Close()
            datenbank.Close()
        Catch ex As Exception
            ' Without its options the job can't tell whether to encrypt, so it stops as at an
            ' unreachable store.
            datenbank.Close()
            Me.Invoke(New UiCallback(AddressOf aktuelleszielschreiben2), ex.Message)
            Me.Invoke(New UiCallback(AddressOf uebertragungabbrechen2), "beendet")
            Me.Invoke(New UiCallback(AddressOf aktuelledateiausliste2), "")
            Me.Invoke(New UiCallback(AddressOf color2), "schwarz")
            Me.Invoke(New UiCallback(AddressOf uebertragungabbrechenvisible2), "beendet")
            BackupCounter = BackupCounter + 1
            Exit Sub
        End Try


        'welche Netzwerkdaten wurden eingegeben?
        'Benutzer, Passwort beziehen, SSL-Eigenschaft beziehen
        'schreiben in Variablen
        uname = String.Empty
        ' Failures here are swallowed, so user, password and uname stay empty and the run
        ' continues. The ssl column lands in uname, which becomes both the key for the Laufwerk
        ' lookup and the label in status messages.
        Try
            sql = "SELECT * FROM Netzwerk"
            datenbank.Open()
            datbankbefehl = New SqlCeCommand(sql, datenbank)
            datbankbefehl.ExecuteNonQuery()
            Dim leser As SqlCeDataReader
            leser = datbankbefehl.ExecuteReader()

            While leser.Read()
                If Not IsDBNull(leser.Item("passwort")) Then
                    Netzwerkpasswort = leser.Item("passwort")
                End If
                If Not IsDBNull(leser.Item("benutzer")) Then
                    Netzwerkbenutzer = leser.Item("benutzer")
                End If
                If Not IsDBNull(leser.Item("ssl")) Then
                    uname = leser.Item("ssl")
                End If
            End While
            leser.Close()
            datenbank.Close()
        Catch ex As Exception
        End Try

        'welches Ziel-Laufwerk ist eingestellt?
        Dim Laufwerk As String = String.Empty
        Try
            ' The target row is matched by server = uname. With no match, Laufwerk stays empty and
            ' opening the store below fails.
            sql = "SELECT * FROM Laufwerk WHERE server = @server"
            datenbank.Open()
            datbankbefehl = New SqlCeCommand(sql, datenbank)
            datbankbefehl.Parameters.AddWithValue("@server", uname)
            datbankbefehl.ExecuteNonQuery()
            Dim leser As SqlCeDataReader
            leser = datbankbefehl.ExecuteReader()

            While leser.Read()
                If Not IsDBNull(leser.Item("laufwerk")) Then
                    Laufwerk = leser.Item("laufwerk")
                End If
            End While
            leser.Close()
            datenbank.Close()
        Catch ex As Exception
        End Try

        'Ordnername aus aktuellem Datum und Uhrzeit
        Dim ordner11 As String = Now
        ' Now is converted with the current culture's format. Colons become dots and spaces become
        ' dashes, so a time such as 12:00:00 turns into 12.00.00, and the result starts with a
        ' slash so it can be joined between the root folder and the source path.
        ordner11 = ordner11.Replace(":"c, "."c)
        ordner11 = "/" & ordner11.Replace(" "c, "-"c)

        'pruefen, ob die online archivieren Option aktiviert ist. Wenn nein, leeren
        Dim Online As Boolean = False
        ' The archivieren flag of the last Backupslot row decides whether uploads go into a
        ' timestamped subfolder. When it is False, ordner11 is empty and every run writes into the
        ' same tree under the fixed root folder.
        datenbankgebucht.Open()
        sql = "SELECT * FROM Backupslot"
        datbankbefehl = New SqlCeCommand(sql, datenbankgebucht)
        datbankbefehl.ExecuteNonQuery()
        Dim leser2 As SqlCeDataReader
        leser2 = datbankbefehl.ExecuteReader()
        While leser2.Read()
            If Not IsDBNull(leser2.Item("archivieren")) Then
                Online = leser2.Item("archivieren")
            End If
        End While
        If Online = False Then
            ordner11 = String.Empty
        End If
        datenbankgebucht.Close()

        'hier wird eine neue Cloud-Verbindung erstellt
        Dim targeturl As String = Laufwerk
        ' The WebDAV store is opened with the user and password from the Netzwerk table, and the
        ' target URI comes from Laufwerk.
        Dim storageService As CloudStorage = New CloudStorage
        Dim netcred As New GenericNetworkCredentials
        netcred.UserName = Netzwerkbenutzer
        netcred.Password = Netzwerkpasswort
        Dim config As ICloudStorageConfiguration

        ' Laufwerk must hold an absolute URI here. New Uri throws on an empty or relative string,
        ' which the Try below handles as a store that cannot be opened.
        Try
            config = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(targeturl))
            storageService.Open(config, netcred)
        Catch ex As Exception
            ' uname, the ssl value read earlier, is shown as the target's name in the failure
            ' message.
            Me.Invoke(New UiCallback(AddressOf aktuelleszielschreiben2), uname & " unerreichbar")
            Me.Invoke(New UiCallback(AddressOf uebertragungabbrechen2), "beendet")
            Me.Invoke(New UiCallback(AddressOf aktuelledateiausliste2), "")
            Me.Invoke(New UiCallback(AddressOf color2), "schwarz")
            Me.Invoke(New UiCallback(AddressOf uebertragungabbrechenvisible2), "beendet")

            BackupCounter = BackupCounter + 1
            Exit Sub
        End Try

        ' ordner2 remembers the remote folder used for the previous upload, so CreateFolder is
        ' skipped while consecutive files share a parent folder. It starts empty, so the first
        ' file always triggers a create.
        Dim ordner2 As String = String.Empty

        'hier wird nach der aktuellen quelle gesucht
        Dim sql2 As String = "SELECT * FROM pfad"
        datenbankgebucht.Open()
        Dim datbankbefehl3 As SqlCeCommand = New SqlCeCommand(sql2, datenbankgebucht)
        Dim leser33 As SqlCeDataReader
        leser33 = datbankbefehl3.ExecuteReader()

        ' Each pfad row is one source folder. The list box is cleared for each source, so
        ' _various2ListBox holds only the current source's files. Invoke is synchronous, so the list
        ' is filled before the loop below reads it.
        While leser33.Read()
            If Not IsDBNull(leser33.Item("pfad")) Then
                quelle = leser33.Item("pfad")
            End If
            Me.Invoke(New UiCallback(AddressOf dateinamenlistboxzuruecksetzen2), "beendet")
            ' The count is reset for each source, so the number shown covers only the current
            ' source. A missing or unreadable source leaves 0 and an empty list, so nothing from
            ' it is processed.
            gesamtdateien = 0
            Try
                gesamtdateien = gesamtdateien + My.Computer.FileSystem.GetFiles(quelle, FileIO.SearchOption.SearchAllSubDirectories, "*").Count
            Catch ex As Exception
            End Try

            Me.Invoke(New UiCallback(AddressOf dateianzahl2), gesamtdateien.ToString)

            Try
            ' Each path is added on the UI thread. If enumeration throws partway through, the
            ' files added so far remain in the list and are still backed up.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(quelle, FileIO.SearchOption.SearchAllSubDirectories, "*")
                Me.Invoke(New UiCallback(AddressOf dateinamenlistbox2), foundFile)
            Next
            Catch ex As Exception
            End Try

            ' The worker reads the list box Items directly by index. Entries are only added or
            ' cleared by the Invoke calls above, so the list does not change during this loop.
            For zaehler = 0 To _various2ListBox.Items.Count - 1
                Me.Invoke(New UiCallback(AddressOf aktuelledateiausliste2), _various2ListBox.Items.Item(zaehler))

                eintrag = _various2ListBox.Items.Item(zaehler).ToString

                'Zielpfad setzen zum Comprimieren und speichern
                ordnername = index & "\" & Path.GetFileName(eintrag)
                ordnername2 = index & "\" & Path.GetFileName(eintrag)

                If Not System.IO.Directory.Exists(index & "\") Then
                    System.IO.Directory.CreateDirectory(index & "\")
                End If

                If Not System.IO.Directory.Exists(index & "\") Then
                    System.IO.Directory.CreateDirectory(index & "\")
                End If


                ' When PathAccessible returns True, the file is prepared locally. Otherwise it
                ' goes through the shared-file handoff in the Else branch.
                If PathAccessible(eintrag) = True Then

                    If zipdateien = True Then
                        ' After zipping, eintrag and ordnername both point at the archive, so any
                        ' encryption below reads the zip rather than the source file.
                        Using zip1 = New ZipFile
                            zip1.AddFile(eintrag)
                            zip1.Save(ordnername & ".zip")
                        End Using
                        eintrag = ordnername & ".zip"
                        ordnername = ordnername & ".zip"
                    End If


                    'kurze Pause
                    Application.DoEvents()

                    ' Only the flags that are True call EncryptFile. Each call gets the same
                    ' source, target and password and the value 4096.
                    If lock = True Then
                        Dim jfp As FileEncryptor
                        jfp = New FileEncryptor

                        If verschluesseln = True Then
                            jfp.EncryptFile(eintrag, ordnername, passwort, FileEncryptor.EncryptionMode.Aes128, 4096)
                        End If
                        If loeschen = True Then
                            jfp.EncryptFile(eintrag, ordnername, passwort, FileEncryptor.EncryptionMode.AES256, 4096)
                        End If
                        If verschluesseln2 = True Then
                            jfp.EncryptFile(eintrag, ordnername, passwort, FileEncryptor.EncryptionMode.Zip, 4096)
                        End If
                        If loeschen2 = True Then
                            jfp.EncryptFile(eintrag, ordnername, passwort, FileEncryptor.EncryptionMode.ZipAes128, 4096)
                        End If

                        'kurze Pause
                        Application.DoEvents()

                    ElseIf zipdateien = True Then
                        Try
                            Rename(eintrag, eintrag & ".zip")
                            ordnername = eintrag & ".zip"
                        Catch ex As Exception

                        End Try
                    Else
                        ' With neither zip nor encryption, ordnername is the source file itself.
                        ' The deletes at the end of the loop only touch ordnername when lock or
                        ' zipdateien is set, so the original stays in place.
                        ordnername = eintrag
                    End If

                Else
                    'Kurze Pause
                    Thread.Sleep(509)

                    'Wenn andere Datei gerade bearbeitet, warten und melden
                    If ReadCounter() = 1 Then
                        ' While ReadCounter returns 1, the target is reported as busy and the
                        ' worker polls every 2971 ms with no upper limit.
                        Me.Invoke(New UiCallback(AddressOf aktuelleszielschreiben2), uname & " besetzt")
                        Do While ReadCounter() = 1
                            Thread.Sleep(2971)
                        Loop
                    End If

                    'Uebertragung melden und blau schreiben
                    LogToDatabase("1")

                    ' LogToDatabase is called with "1" before the handoff and with 0 after it. The
                    ' status label stays blue for the whole time the worker waits.
                    Invoke(New MethodInvoker(Sub() _statusInfoLabel.ForeColor = Color.Blue))


                    Dim pfad1 As String = String.Empty
                    Dim datei1 As String = String.Empty
                    Dim inhalt1 As String = String.Empty
                    Dim array() As String
                    Dim antwort As String = String.Empty

                    'pfad zu shared logbuch
                    pfad1 = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not pfad1.EndsWith("\") Then pfad1 = pfad1 & "\"
                    datei1 = pfad1 & "\sylerix-statusquelle.ini"

                    'quelle ins logbuch
                    Dim fw1 As StreamWriter
                    ' The status file is overwritten with two lines: the source path that could
                    ' not be read, and ordnername2, where the processed copy is expected. The code
                    ' after the wait treats that path as filled once the result file reads done.
                    fw1 = New StreamWriter(datei1, False)
                    fw1.WriteLine(eintrag)
                    fw1.WriteLine(ordnername2)
                    fw1.Close()

                    'warten bis das Resultat fertig ist
                    datei1 = pfad1 & "\sylerix-resultat1.ini"

                    Dim f1 As StreamReader

                    antwort = String.Empty

                    Try
                        ' The result file is polled once a second until its first line reads
                        ' "done". There is no timeout. A file that can't be read yet, such as a missing
                        ' one, counts as not done. Processing then goes on with ordnername2.
                        Do Until antwort = "done"
                            Try
                                f1 = New StreamReader(datei1)
                                inhalt1 = f1.ReadToEnd
                                array = Split(inhalt1, vbNewLine)
                                antwort = array(0)
                                f1.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            Thread.Sleep(1000)
                        Loop
                    Catch ex1 As Exception
                        MsgBox(ex1.Message)
                    End Try

                    'nach loeschen schreiben
                    Application.DoEvents()
                    ' Once done has been read, the result file is overwritten with false. Without
                    ' this, the next handoff would find done at once and go on without waiting.
                    fw1 = New StreamWriter(datei1, False)
                    fw1.WriteLine("false")
                    fw1.Close()

                    Invoke(New MethodInvoker(Sub() _statusInfoLabel.ForeColor = Color.Black))
                    LogToDatabase(0)
                    Application.DoEvents()

                    If zipdateien = True Then

                        Using zip = New ZipFile

                            ' At this point ordnername and ordnername2 are the same temporary
                            ' path. The archive entry is named after the full source path from the
                            ' list, and the unzipped copy is deleted once the archive is saved.
                            zip.AddFile(ordnername2).FileName = _various2ListBox.Items.Item(zaehler).ToString

                            zip.Save(ordnername2 & ".zip")
                        End Using
                        Try
                            System.IO.File.Delete(ordnername2)
                        Catch ex As Exception
                        End Try

                        ' Both names gain .zip, so encryption, upload and cleanup all work on the
                        ' archive.
                        ordnername = ordnername & ".zip"
                        ordnername2 = ordnername2 & ".zip"

                        Application.DoEvents()

                    End If

                    If lock = True Then
                        Dim jfp As FileEncryptor
                        jfp = New FileEncryptor

                        If verschluesseln = True Then
                            jfp.EncryptFile(ordnername2, ordnername, passwort, FileEncryptor.EncryptionMode.Aes128, 4096)
                        End If
                        If loeschen = True Then
                            jfp.EncryptFile(ordnername2, ordnername, passwort, FileEncryptor.EncryptionMode.AES256, 4096)
                        End If
                        If verschluesseln2 = True Then
                            jfp.EncryptFile(ordnername2, ordnername, passwort, FileEncryptor.EncryptionMode.Zip, 4096)
                        End If
                        If loeschen2 = True Then
                            jfp.EncryptFile(ordnername2, ordnername, passwort, FileEncryptor.EncryptionMode.ZipAes128, 4096)
                        End If

                        Application.DoEvents()
                    Else
                        ' Without encryption, the returned copy, or its zip, is uploaded as it is.
                        ordnername = ordnername2
                    End If


                End If

                ' backuplabel keeps the original source path, because ordnername and eintrag may
                ' by now point at temporary copies.
                backuplabel = _various2ListBox.Items.Item(zaehler).ToString

                Try

                    ' The loop index is passed as text to report progress, and any error from the
                    ' callback is ignored.
                    Me.Invoke(New UiCallback(AddressOf uebertragungabbrechen2), zaehler.ToString)

                Catch ex1 As Exception

                End Try

                ' Cancellation is checked after each file is prepared but before its upload. The
                ' temporary copies are removed, the store is closed and the counter is raised
                ' before the method leaves.
                If Me._worker10.CancellationPending = True Then
                    Me.Invoke(New UiCallback(AddressOf uebertragungabbrechen2), "beendet")
                    Me.Invoke(New UiCallback(AddressOf aktuelledateiausliste2), "")
                    Me.Invoke(New UiCallback(AddressOf color2), "schwarz")

                    BackupCounter = BackupCounter + 1

                    Try
                        System.IO.File.Delete(ordnername2)
                    Catch ex As Exception

                    End Try

                    If lock = True Or zipdateien = True Then
                        Try
                            System.IO.File.Delete(ordnername)
                        Catch ex As Exception

                        End Try
                    End If

                    storageService.Close()
                    Exit Sub
                End If

                ' The first three characters are dropped and backslashes become slashes, so
                ' C:\Daten\Sub becomes Daten/Sub. This form is only used for directory entries.
                ordner9 = backuplabel.Remove(0, 3)
                ordner9 = ordner9.Replace("\"c, "/"c)

                'kurze Pause
                Application.DoEvents()

                Try
                    'kurze Pause
                    Application.DoEvents()

                    'hoch spielen
                    If My.Computer.FileSystem.FileExists(_various2ListBox.Items.Item(zaehler)) = True Then

                        Try
                            ' ordner7 is the parent folder in remote form. For C:\Daten\Sub\a.txt,
                            ' cutting at the last separator gives C:\Daten\Sub, the slash swap
                            ' gives C:/Daten/Sub, and removing two characters gives /Daten/Sub.
                            ' That is appended to the root folder and ordner11.
                            ordner7 = backuplabel.Remove(backuplabel.LastIndexOf((IO.Path.DirectorySeparatorChar)))
                            ordner7 = ordner7.Replace("\"c, "/"c)
                            ordner7 = ordner7.Remove(0, 2)
                            Try
                                ' Any error from CreateFolder is ignored, and the upload is
                                ' attempted anyway.
                                If ordner2 <> ordner7 Then

                                    storageService.CreateFolder("/SYLERIX Backup/" & ordner11 & ordner7)
                                End If
                            Catch ex As Exception

                            End Try
                            ' The remote file name comes from ordnername, so the upload is named
                            ' like the temporary copy (for example a.txt.zip) or like the source
                            ' file when no copy was made.
                            storageService.UploadFile(ordnername, "/SYLERIX Backup/" & ordner11 & ordner7)
                            ' ordner2 is only updated after a successful upload, so a failed
                            ' upload makes the next file in the same folder try CreateFolder
                            ' again.
                            ordner2 = ordner7

                            'melden
                            Me.Invoke(New UiCallback(AddressOf aktuelleszielschreiben2), uname & " erstellt: " & backuplabel)
                        Catch ex2 As Exception
                            Me.Invoke(New UiCallback(AddressOf aktuelleszielschreiben2), " Uebertragungsfehler 1 ")
                        End Try
                    End If

                    ' An entry that is a directory gets a matching empty remote folder. Any error
                    ' there is reported as the folder already existing.
                    If My.Computer.FileSystem.DirectoryExists(_various2ListBox.Items.Item(zaehler)) Then
                        Try
                            ordner9 = ordner9.Replace("\"c, "/"c)
                            storageService.CreateFolder("/SYLERIX Backup/" & ordner11 & "/" & ordner9)
                            Me.Invoke(New UiCallback(AddressOf aktuelleszielschreiben2), "/" & ordner9 & " neu erstellt")
                        Catch ex3 As Exception
                            Me.Invoke(New UiCallback(AddressOf aktuelleszielschreiben2), uname & " Ordner bereits vorhanden")
                        End Try
                    End If
                Catch ex4 As Exception
                    Me.Invoke(New UiCallback(AddressOf aktuelleszielschreiben2), uname & " Fehler 4 " & ex4.Message)
                End Try

                ' After every upload attempt, the encrypted copy is deleted when lock is set, the
                ' temporary path is always deleted, and the archive is deleted when zipping.
                ' Delete errors are ignored.
                If lock = True Then
                    Try
                        System.IO.File.Delete(ordnername)
                    Catch ex As Exception

                    End Try
                End If
                Try
                    System.IO.File.Delete(ordnername2)
                Catch ex As Exception

                End Try
                If zipdateien = True Then
                    Try
                        System.IO.File.Delete(ordnername)
                    Catch ex As Exception
                    End Try
                End If
            Next

        End While
        ' This closes the connection that fed the source loop, once every pfad row has been
        ' handled.
        datenbankgebucht.Close()
        Dim pfadtemp As String = String.Empty
        pfadtemp = quelle.Remove(0, quelle.IndexOf("\") + 1)

        ' The display is reset to its idle state only after all sources are done.
        Me.Invoke(New UiCallback(AddressOf uebertragungabbrechen2), "beendet")
        Me.Invoke(New UiCallback(AddressOf aktuelledateiausliste2), "")
        Me.Invoke(New UiCallback(AddressOf color2), "schwarz")
        'cloud trennen

        storageService.Close()
        Me.Invoke(New UiCallback(AddressOf uebertragungabbrechenvisible2), "beendet")
        ' The counter is raised before the Feedback read, so notifications are sent only after the
        ' run has been counted as finished.
        BackupCounter = BackupCounter + 1

        'SMS und Mail Einstellungen
        Dim aktiviert3 As Boolean = False
        Dim aktiviert4 As Boolean = False
        Dim Telefonnummer As String = String.Empty
        Dim Telefonnummer1 As String = String.Empty
        Dim Mailadresse As String = String.Empty
        Dim Mailadresse1 As String = String.Empty

        'testen werte setzen
        Try
            ' If reading Feedback fails, a message box appears and both flags stay False, so no
            ' notification is sent.
            datenbank.Open()
            sql = "SELECT * FROM Feedback"
            datbankbefehl = New SqlCeCommand(sql, datenbank)
            datbankbefehl.ExecuteNonQuery()
            Dim leser3 As SqlCeDataReader
            leser3 = datbankbefehl.ExecuteReader()
            While leser3.Read()
                If Not IsDBNull(leser3.Item("sms")) Then
                    aktiviert3 = leser3.Item("sms")
                End If
                If Not IsDBNull(leser3.Item("mail")) Then
                    aktiviert4 = leser3.Item("mail")
                End If
                If Not IsDBNull(leser3.Item("nummer")) Then
                    Telefonnummer = leser3.Item("nummer")
                End If
                If Not IsDBNull(leser3.Item("nummer1")) Then
                    Telefonnummer1 = leser3.Item("nummer1")
                End If
                If Not IsDBNull(leser3.Item("mailadresse")) Then
                    Mailadresse = leser3.Item("mailadresse")
                End If
                If Not IsDBNull(leser3.Item("mailadresse1")) Then
                    Mailadresse1 = leser3.Item("mailadresse1")
                End If
            End While
            leser3.Close()
            datenbank.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'wenn deaktiviert, nichts senden

        If aktiviert3 = True Then

            ' This is a plain GET request whose query carries the Telefonnummer value. An
            ' exception from the request is not caught here.
            Dim wc As New Net.WebClient()
            Dim wcx As String = String.Empty

            wcx = wc.DownloadString("http://www.backupservice.example/backupsoftware/sms.txt?nummer=" & Telefonnummer)
        End If

        'wenn deaktiviert, nichts senden
        If aktiviert4 = True Then

            Dim wc As New Net.WebClient()
            Dim wcx As String = String.Empty

            ' The query fields empfaenger, betreffzeile and nachricht are filled from
            ' Telefonnummer1, Mailadresse and Mailadresse1 respectively, exactly as mapped here.
            wcx = wc.DownloadString("http://mail.backupservice.example/backupmail.php?empfaenger=" & Telefonnummer1 _
                               & "&betreffzeile=" & Mailadresse _
                               & "&nachricht=" & Mailadresse1)
        End If

    End Sub


End Class
