Imports Ionic.Zip
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports AppLimit.CloudComputing.SharpBox
Imports Starksoft.Net.Ftp
Imports System.Data.SqlServerCe
Imports System.Net
Imports System.IO
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on _worker4's thread and backs up the files under each stored source folder to CloudMe.
    ''' Settings come from the SQL CE database at datenbankpfad. When the plan asks for it, each
    ''' file is zipped and encrypted into temporary copies under the program folder. It is then
    ''' uploaded into a cloud folder built from its source path, and its temporary copies are
    ''' deleted before the next file. UI changes go through Me.Invoke, which blocks until the UI
    ''' thread has run them.
    ''' </summary>
    Private Sub RunBackup9(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _worker4.DoWork

        ' The backup runs only while _cloudmeCheckBox is ticked. Otherwise the method returns, and
        ' it resets the status display and counts the run in BackupCounter only when a
        ' cancellation is also pending.
        If Me._cloudmeCheckBox.Checked = True Then
        Else
            If Me._worker4.CancellationPending = True Then
                Me.Invoke(New UiCallback(AddressOf Me.SetProgressValue), New Object() {"0"})
                Me.Invoke(New UiCallback(AddressOf Me.SetCurrentItem), New Object() {"Kein Plan"})
                Me.Invoke(New UiCallback(AddressOf Me.SetActiveUser), New Object() {"Kein"})
                Me.Invoke(New UiCallback(AddressOf Me.SetBackupState), New Object() {"0"})
                ' BackupCounter goes up by one here and at the plan, login, cancel and normal-end
                ' exits further down, but not at the plain unticked exit that follows.
                BackupCounter = BackupCounter + 1
                Exit Sub
            End If
            Exit Sub
        End If

        Me.Invoke(New UiCallback(AddressOf Me.SetBackupState), New Object() {"User deaktiviert"})
        Me.Invoke(New UiCallback(AddressOf Me.SetProgressValue), New Object() {"0"})
        Me.Invoke(New UiCallback(AddressOf Me.SetProgressMinimum), New Object() {"0"})
        Me.Invoke(New UiCallback(AddressOf Me.SetActiveUser), New Object() {"Kein User aktiv"})

        ' Both connections point to the same database. conn serves the plan, account and
        ' report-settings queries one after another, while c_start keeps its Letzterziel reader
        ' open for the whole file loop.
        Dim conn As New SqlCeConnection("Data Source=" + Me.datenbankpfad + ";")
        Dim c_start As New SqlCeConnection("Data Source=" + Me.datenbankpfad + ";")
        Dim dat1 As String
        Dim zippfad As String
        Dim ausgabe As String = String.Empty
        Dim zielpfad As String = String.Empty
        Dim boxpfad As String = String.Empty
        Dim zuberrechnen As String = String.Empty
        Dim pfad As String = String.Empty
        Dim fu As String = String.Empty
        Dim comp As Boolean = False
        Dim backup_delta As Boolean = False
        Dim crt As Boolean = False
        Dim compr As Boolean = False
        Dim eupw As String = String.Empty
        Dim u As String = String.Empty
        Dim ue As String = String.Empty
        Dim verschluesseln As Boolean = False
        Dim dateiname As String = String.Empty
        Dim zwischen As String = String.Empty
        ' execpath is the folder of the running assembly with a trailing backslash, and is the
        ' root of the seperate and zipped work folders used below.
        Dim execpath As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
        If Not execpath.EndsWith("\") Then
            execpath = execpath + "\"
        End If
        Dim tempcache As String = execpath + "zips\"
        Dim letzterziel As String = String.Empty

        Application.DoEvents()

        Dim zipfiles As Boolean = False

        'Plan vorbereiten:
        Try
            ' Every row of Backupplan is read, and a later row's non-null value overwrites an
            ' earlier one, so with several rows the last non-null value of each column decides. A
            ' column that stays null keeps its default of False or an empty string.
            dat1 = "SELECT * from Backupplan"
            conn.Open()
            Dim cmd As New SqlCeCommand(dat1, conn)
            cmd.ExecuteNonQuery()
            Dim dr As SqlCeDataReader = cmd.ExecuteReader()
            While dr.Read
                If IsDBNull(dr("Verschluesseln")) = Not True Then
                    verschluesseln = CType(dr("Verschluesseln"), Boolean)
                End If
                If IsDBNull(dr("Eunderpwd")) = Not True Then
                    eupw = CType(dr("Eunderpwd"), String)
                End If
                ' The Boolean columns Komprimation, Benachrichtigung, PW and Simulation fill comp,
                ' backup_delta, crt and compr, and each of these later picks one cipher. UP fills
                ' zipfiles, which decides whether each file is zipped first.
                If IsDBNull(dr("Komprimation")) = Not True Then
                    comp = CType(dr("Komprimation"), Boolean)
                End If
                If IsDBNull(dr("Benachrichtigung")) = Not True Then
                    backup_delta = CType(dr("Benachrichtigung"), Boolean)
                End If
                If IsDBNull(dr("PW")) = Not True Then
                    crt = CType(dr("PW"), Boolean)
                End If
                If IsDBNull(dr("Simulation")) = Not True Then
                    compr = CType(dr("Simulation"), Boolean)
                End If
                If IsDBNull(dr("UP")) = Not True Then
                    zipfiles = CType(dr("UP"), Boolean)
                End If
            End While
            dr.Close()
            conn.Close()
        Catch ex As Exception
            ' Without its plan the job can't tell whether to encrypt, so it stops as at a failed login.
            conn.Close()
            Me.Invoke(New UiCallback(AddressOf Me.AddLogMessage), New Object() {ex.Message})
            Me.Invoke(New UiCallback(AddressOf Me.SetProgressValue), New Object() {"0"})
            Me.Invoke(New UiCallback(AddressOf Me.SetCurrentItem), New Object() {"Kein Plan"})
            Me.Invoke(New UiCallback(AddressOf Me.SetActiveUser), New Object() {"Kein"})
            Me.Invoke(New UiCallback(AddressOf Me.SetBackupState), New Object() {"0"})
            BackupCounter = BackupCounter + 1
            Exit Sub
        End Try

        ' The CloudMe user name comes from the Boxmail column and the password from the Eunderpwd
        ' column of account, with the last row winning. If this query fails, the error is ignored
        ' and the login below runs with whatever values are still empty.
        Try
            dat1 = "SELECT * from account"
            conn.Open()
            Dim cmd As New SqlCeCommand(dat1, conn)
            cmd.ExecuteNonQuery()
            Dim dr As SqlCeDataReader = cmd.ExecuteReader()
            While dr.Read
                If IsDBNull(dr("Eunderpwd")) = Not True Then
                    u = CType(dr("Eunderpwd"), String)
                End If
                If IsDBNull(dr("Boxmail")) = Not True Then
                    ue = CType(dr("Boxmail"), String)
                End If
            End While
            dr.Close()
            conn.Close()
        Catch ex As Exception

        End Try

        ' Builds the timestamp folder name from the current time as text: colons become dots,
        ' spaces become dashes and Backup_ goes in front, so a time part 14:07:09 turns into
        ' 14.07.09.
        Dim time As String = Now
        time = time.Replace(":"c, "."c)
        time = "Backup_" + time.Replace(" "c, "-"c)

        Dim binc As Boolean = False

        c_start.Open()

        ' zzz_31_backup_binc decides whether uploads go into a timestamped folder. When its last
        ' non-null boolean_Binc is False, or no row has one, time is emptied. No Try surrounds
        ' this query, so a database error here propagates out of DoWork.
        dat1 = "SELECT * from zzz_31_backup_binc"
        Dim cmd1 As New SqlCeCommand(dat1, c_start)
        cmd1.ExecuteNonQuery()

        Dim dr1 As SqlCeDataReader = cmd1.ExecuteReader()
        While dr1.Read
            If IsDBNull(dr1("boolean_Binc")) = Not True Then
                binc = CType(dr1("boolean_Binc"), Boolean)
            End If
        End While

        If binc = Not True Then
            time = String.Empty
        End If

        c_start.Close()

        ' SharpBox connects to CloudMe with the Boxmail value as user name and the account table's
        ' Eunderpwd as password. The plan's own Eunderpwd, held in eupw, serves only as the
        ' encryption password.
        Dim st As New CloudStorage()
        Dim cr As New GenericNetworkCredentials()
        cr.UserName = ue
        cr.Password = u

        Dim cn As ICloudStorageConfiguration = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.CloudMe, cr)
        Try
            ' A failed login logs a fixed German message, resets the status display and ends the
            ' run before any file has been listed or touched.
            st.Open(cn, cr)
        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf Me.AddLogMessage), New Object() {"Anmeldung gescheitert. Überprüfen Sie Ihre Anmeldeinformationen und achten Sie auf korrekte Propertys"})
            Me.Invoke(New UiCallback(AddressOf Me.SetProgressValue), New Object() {"0"})
            Me.Invoke(New UiCallback(AddressOf Me.SetCurrentItem), New Object() {"Kein Plan"})
            Me.Invoke(New UiCallback(AddressOf Me.SetActiveUser), New Object() {"Kein"})
            Me.Invoke(New UiCallback(AddressOf Me.SetBackupState), New Object() {"0"})
            BackupCounter = BackupCounter + 1
            Exit Sub
        End Try

        ' letzter holds the cloud folder the previous upload went into, so CreateFolder is skipped
        ' when consecutive files share a folder. It is not reset between source folders.
        Dim letzter As String = String.Empty
        ' Each row of Letzterziel with Verbindung = 0 is one source folder, and the whole
        ' list-and-upload pass below runs once per row. A row whose Pfad is null reuses the
        ' previous row's folder.
        Dim letzter1 As String = "SELECT * from Letzterziel where Verbindung = 0"
        c_start.Open()
        Dim cmd2 As New SqlCeCommand(letzter1, c_start)
        Dim dr2 As SqlCeDataReader = cmd2.ExecuteReader()
        While dr2.Read
            If IsDBNull(dr2("Pfad")) = Not True Then
                letzterziel = CType(dr2("Pfad"), String)
            End If
            Me.Invoke(New UiCallback(AddressOf Me.SetProgressMinimum), New Object() {"0"})
            ' The list box is cleared on the UI thread before it is refilled, so it holds only the
            ' current source folder's files.
            Me.Invoke(New MethodInvoker(Sub() _cloudmeListBox.Items.Clear()))
            Dim size As Long = 0
            ' The progress maximum is the number of files in the folder and all its subfolders. If
            ' listing throws, the count stays 0.
            Try
                size = size + My.Computer.FileSystem.GetFiles((letzterziel), FileIO.SearchOption.SearchAllSubDirectories, "*").Count
            Catch ex As Exception

            End Try

            Me.Invoke(New UiCallback(AddressOf Me.SetProgressMaximum), New Object() {size.ToString})

            Try
            ' Each path is added through Invoke, which waits for the UI thread, so the list is
            ' complete before the loop below reads it. A listing error is swallowed and keeps
            ' whatever was already added.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles((letzterziel), FileIO.SearchOption.SearchAllSubDirectories, "*")
                Me.Invoke(New UiCallback(AddressOf Me.AddCloudmeFile), New Object() {foundFile})
            Next
            Catch ex As Exception
            End Try

            ' Walks the listed files by index, and the upper bound is taken once when the loop
            ' starts. check2 also serves as the progress value set further down.
            For check2 As Integer = 0 To Me._cloudmeListBox.Items.Count - 1
                Me.Invoke(New UiCallback(AddressOf Me.SetCurrentItem), New Object() {Me._cloudmeListBox.Items.Item(check2)})

                ' For C:\Data\a.txt, zwischen becomes <program folder>\seperate\a.txt and zippfad
                ' becomes <program folder>\zipped\a.txt. Only the file name is kept, so same-named
                ' files from different subfolders reuse these work paths one after another.
                dateiname = Me._cloudmeListBox.Items.Item(check2).ToString
                zwischen = execpath + "seperate\" + Path.GetFileName(dateiname)
                zippfad = execpath + "zipped\" + Path.GetFileName(dateiname)

                'Temp und zip Pfad ggf erstellen
                If Not System.IO.Directory.Exists(execpath + "seperate\") Then
                    System.IO.Directory.CreateDirectory(execpath + "seperate\")
                End If
                If Not System.IO.Directory.Exists(execpath + "zipped\") Then
                    System.IO.Directory.CreateDirectory(execpath + "zipped\")
                End If
                ' When PathAccessible returns True for the source file, it is zipped and encrypted
                ' right here. Otherwise it is handed off through files in the common application
                ' data folder, and the file at zippfad is processed instead.
                If PathAccessible(dateiname) = True Then

                    If zipfiles = True Then
                        ' Zips the single file into zwischen.zip and makes that zip the encryption
                        ' input, then gives zwischen the .blubb suffix. So C:\Data\a.txt yields
                        ' seperate\a.txt.zip and the encrypted output seperate\a.txt.blubb.
                        Using zip As ZipFile = New ZipFile
                            zip.AddFile(dateiname)
                            zip.Save((zwischen + ".zip"))
                        End Using
                        dateiname = zwischen + ".zip"
                        zwischen = zwischen + ".blubb"
                    End If

                    Application.DoEvents()

                    ' Each set flag runs one more EncryptFile from dateiname into the same
                    ' zwischen, in the order Rijndael, Des, TripleDes, RC2, all with the plan
                    ' password eupw.
                    If verschluesseln = True Then
                        Dim bl As New FileEncryptor()
                        If comp = True Then
                            bl.EncryptFile(dateiname, zwischen, eupw, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If backup_delta = True Then
                            bl.EncryptFile(dateiname, zwischen, eupw, FileEncryptor.EncryptionMode.Des, 4096)
                        End If
                        If crt = True Then
                            bl.EncryptFile(dateiname, zwischen, eupw, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If
                        If compr = True Then
                            bl.EncryptFile(dateiname, zwischen, eupw, FileEncryptor.EncryptionMode.RC2, 4096)
                        End If
                        ' The encrypted copy stands in for the zip, which the cleanup below doesn't reach.
                        If zipfiles = True Then System.IO.File.Delete(dateiname)
                        Application.DoEvents()
                    Else
                        ' Without encryption, the zip is renamed by adding .vorberechnet and that
                        ' renamed file is uploaded. If Rename throws, zwischen keeps its .blubb
                        ' path.
                        If zipfiles = True Then
                            Try
                                Rename(dateiname, dateiname + ".vorberechnet")
                                zwischen = dateiname + ".vorberechnet"
                            Catch ex2 As Exception

                            End Try
                        Else
                            ' With neither zip nor encryption, zwischen is the source file itself.
                            ' That is why the deletions below remove zwischen only when one of the
                            ' two flags is set.
                            zwischen = dateiname
                        End If
                    End If

                Else
                    ' Sleeps 509 ms, then waits in steps of 2971 ms for as long as ReadCounter
                    ' returns 1.
                    Thread.Sleep(509)

                    If ReadCounter() = 1 Then
                        Me.Invoke(New UiCallback(AddressOf Me.AddLogMessage), New Object() {"Warte 3 Sekunden, bis Backup wieder freigegeben"})
                        Do While ReadCounter() = 1
                            Thread.Sleep(2971)
                        Loop
                    End If

                    Me.LogToDatabase("User deaktiviert")
                    Invoke(New MethodInvoker(Sub() Me._cloudmeInfoLabel.ForeColor = Color.Blue))
                    Dim cwd As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    If Not cwd.EndsWith("\") Then
                        cwd += "\"
                    End If
                    Dim MyFile2 As System.IO.StreamWriter
                    ' InstantBackupFile in the common application data folder gets the source path
                    ' on its first line and zippfad on its second. Then InstantBackupLoadStatus is
                    ' polled once a second until its first line reads beendet. A read error, such
                    ' as a missing or locked file, only means another round, and the wait has no
                    ' time limit.
                    Dim MyFile3 As String = cwd + "InstantBackupFile"
                    MyFile2 = New System.IO.StreamWriter(MyFile3, False)
                    MyFile2.WriteLine(dateiname)
                    MyFile2.WriteLine(zippfad)
                    MyFile2.Close()
                    MyFile3 = cwd + "InstantBackupLoadStatus"
                    Dim outp As String = String.Empty
                    Try
                        Do Until outp = "beendet"
                            Try
                                Dim rea As New System.IO.StreamReader(MyFile3)
                                Dim line As String = rea.ReadToEnd()
                                Dim items() As String
                                items = Split(line, vbNewLine)
                                outp = items(0)
                                rea.Close()
                            Catch
                            End Try
                            Application.DoEvents()
                            Thread.Sleep(1000)
                        Loop
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                    Application.DoEvents()

                    ' Writing geladen over the status file replaces the beendet answer, so the
                    ' wait for the next handed-off file doesn't end at once.
                    MyFile2 = New System.IO.StreamWriter(MyFile3, False)
                    MyFile2.WriteLine("geladen")
                    MyFile2.Close()
                    Invoke(New MethodInvoker(Sub() Me._cloudmeInfoLabel.ForeColor = Color.Black))
                    Me.LogToDatabase(0)

                    Application.DoEvents()
                    ' The file at zippfad is zipped with its entry named after the full source
                    ' path and saved as zippfad.blubb. The unzipped file is deleted, and both
                    ' zwischen and zippfad move to .blubb, so encryption reads zipped\a.txt.blubb
                    ' and writes seperate\a.txt.blubb.
                    If zipfiles = True Then
                        Using zip As Ionic.Zip.ZipFile = New Ionic.Zip.ZipFile()
                            zip.AddFile(zippfad).FileName = Me._cloudmeListBox.Items.Item(check2).ToString
                            zip.Save(zippfad + ".blubb")
                        End Using
                        Try
                            System.IO.File.Delete(zippfad)
                        Catch ex As Exception

                        End Try
                        zwischen = zwischen + ".blubb"
                        zippfad = zippfad + ".blubb"
                        Application.DoEvents()
                    End If
                    ' Uses the same cipher choice as the branch above but reads zippfad. Without
                    ' encryption, zippfad itself is uploaded.
                    If verschluesseln = True Then
                        Dim bl As New FileEncryptor()

                        If comp = True Then
                            bl.EncryptFile(zippfad, zwischen, eupw, FileEncryptor.EncryptionMode.Rijndael, 4096)
                        End If
                        If backup_delta = True Then
                            bl.EncryptFile(zippfad, zwischen, eupw, FileEncryptor.EncryptionMode.Des, 4096)
                        End If
                        If crt = True Then
                            bl.EncryptFile(zippfad, zwischen, eupw, FileEncryptor.EncryptionMode.TripleDes, 4096)
                        End If
                        If compr = True Then
                            bl.EncryptFile(zippfad, zwischen, eupw, FileEncryptor.EncryptionMode.RC2, 4096)
                        End If
                        Application.DoEvents()
                    Else
                        zwischen = zippfad
                    End If
                End If
                'upload files
                pfad = Me._cloudmeListBox.Items.Item(check2).ToString

                Try
                    Me.Invoke(New UiCallback(AddressOf Me.SetProgressValue), New Object() {check2.ToString})
                Catch ex As Exception

                End Try

                ' A cancel request is honoured once per file, after the file has been prepared but
                ' before its upload. The temporary copies are removed, the CloudMe session is
                ' closed and the run ends.
                If Me._worker4.CancellationPending Then
                    Me.Invoke(New UiCallback(AddressOf Me.SetProgressValue), New Object() {"0"})
                    Me.Invoke(New UiCallback(AddressOf Me.SetCurrentItem), New Object() {"Kein Plan"})
                    Me.Invoke(New UiCallback(AddressOf Me.SetActiveUser), New Object() {"Kein"})
                    BackupCounter = BackupCounter + 1
                    Try
                        System.IO.File.Delete(zippfad)
                    Catch ex As Exception

                    End Try
                    Try
                        If verschluesseln = True Or zipfiles = True Then System.IO.File.Delete(zwischen)
                    Catch ex As Exception

                    End Try
                    st.Close()
                    Exit Sub
                End If

                ' pfad is the untouched source path from the list, since dateiname may now point
                ' at a zip. zuberrechnen drops its first three characters and uses forward
                ' slashes, so C:\Data\a.txt gives Data/a.txt.
                zuberrechnen = pfad.Remove(0, 3)
                zuberrechnen = zuberrechnen.Replace("\"c, "/"c)

                Application.DoEvents()

                Try

                    Application.DoEvents()

                    If My.Computer.FileSystem.FileExists(Me._cloudmeListBox.Items.Item(check2)) Then
                        Try
                            ' The cloud folder is the source file's directory with forward slashes
                            ' and its first two characters dropped. So C:\Data\a.txt gives /Data,
                            ' and the target is /T/Data for a non-empty time T, or //Data when
                            ' time is empty.
                            boxpfad = pfad.Remove(pfad.LastIndexOf(IO.Path.DirectorySeparatorChar))
                            boxpfad = boxpfad.Replace("\"c, "/"c)
                            boxpfad = boxpfad.Remove(0, 2)
                            Try
                                If letzter = boxpfad Then
                                    'Ordner existiert schon
                                Else
                                    ' Any CreateFolder error is ignored and the upload is still
                                    ' tried.
                                    st.CreateFolder("/" + time + boxpfad)
                                End If
                            Catch ex As Exception

                            End Try
                            ' letzter changes only after a successful upload, so after a failed
                            ' upload CreateFolder is tried again for the next file.
                            st.UploadFile(zwischen, "/" + time + boxpfad)
                            letzter = boxpfad
                            Me.Invoke(New UiCallback(AddressOf Me.AddLogMessage), New Object() {"Backup Dateipfad angelegt " + pfad})
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf Me.AddLogMessage), New Object() {"Backup Dateiangelegt fehlgeschlagen "})
                        End Try
                    End If

                    'Upload Verzeichnis
                    If My.Computer.FileSystem.DirectoryExists(Me._cloudmeListBox.Items.Item(check2)) Then
                        Try
                            zuberrechnen = zuberrechnen.Replace("\"c, "/"c)
                            ' For a list entry that is a directory, only an empty cloud folder
                            ' named after the timestamp, Backup_ and zuberrechnen is created, and
                            ' nothing is uploaded.
                            st.CreateFolder("/" + time + "Backup_" + zuberrechnen)
                            Me.Invoke(New UiCallback(AddressOf Me.AddLogMessage), New Object() {"Backup_" + zuberrechnen + " angelegt"})
                        Catch ex As Exception
                            Me.Invoke(New UiCallback(AddressOf Me.AddLogMessage), New Object() {"Backup Verzeichnis angelegt fehlgeschlagen "})
                        End Try
                    End If
                Catch ex As Exception
                    Me.Invoke(New UiCallback(AddressOf Me.AddLogMessage), New Object() {"Backup Fehler beim Upload "})
                End Try

                ' zwischen is deleted when it is an encrypted or zipped temporary, and zippfad is
                ' deleted in every case. With neither flag set, zwischen is the source file and
                ' stays.
                If verschluesseln = True Then
                    Try
                        System.IO.File.Delete(zwischen)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    System.IO.File.Delete(zippfad)
                Catch ex As Exception

                End Try
                If zipfiles = True Then
                    Try
                        System.IO.File.Delete(zwischen)
                    Catch ex As Exception

                    End Try
                End If

            Next
        End While

        ' c_start closes only after every Letzterziel row has been processed.
        c_start.Close()

        Dim korrigieren As String = String.Empty
        korrigieren = letzterziel.Remove(0, letzterziel.IndexOf("\") + 1)

        ' On a normal end, resets the status display, closes the CloudMe session and counts the
        ' run before the report steps below.
        Me.Invoke(New UiCallback(AddressOf Me.SetProgressValue), New Object() {"0"})
        Me.Invoke(New UiCallback(AddressOf Me.SetCurrentItem), New Object() {"Kein Plan"})
        Me.Invoke(New UiCallback(AddressOf Me.SetActiveUser), New Object() {"Kein"})
        st.Close()
        Me.Invoke(New UiCallback(AddressOf Me.SetBackupState), New Object() {"0"})
        BackupCounter = BackupCounter + 1

        'Logbucheinträge

        Dim log_bric As Boolean = False
        Dim log_bric_wert As Boolean = False
        Dim log_bric_api As String = String.Empty
        Dim log_bric_uid_w As String = String.Empty
        Dim log_bric_uid As String = String.Empty
        Dim log_bric_projekt As String = String.Empty

        ' Report settings come from zzz_37_BRIC, with the last non-null value per column winning.
        ' A read error is shown in a message box from this worker thread, and the flags stay
        ' False.
        Try
            conn.Open()
            dat1 = "SELECT * from zzz_37_BRIC"
            Dim cmd As New SqlCeCommand(dat1, conn)
            cmd.ExecuteNonQuery()
            Dim dr As SqlCeDataReader = cmd.ExecuteReader()

            While dr.Read
                If IsDBNull(dr("boolean_BRIC_bericht")) = Not True Then
                    log_bric = CType(dr("boolean_BRIC_bericht"), Boolean)
                End If
                If IsDBNull(dr("boolean_BRIC_bericht_wert")) = Not True Then
                    log_bric_wert = CType(dr("boolean_BRIC_bericht_wert"), Boolean)
                End If
                If IsDBNull(dr("string_BRIC_bericht_api")) = Not True Then
                    log_bric_api = CType(dr("string_BRIC_bericht_api"), String)
                End If
                If IsDBNull(dr("string_BRIC_bericht_UID")) = Not True Then
                    log_bric_uid = CType(dr("string_BRIC_bericht_UID"), String)
                End If
                If IsDBNull(dr("string_BRIC_bericht_uid_wert")) = Not True Then
                    log_bric_uid_w = CType(dr("string_BRIC_bericht_uid_wert"), String)
                End If
                If IsDBNull(dr("string_BRIC_bericht_projekt")) = Not True Then
                    log_bric_projekt = CType(dr("string_BRIC_bericht_projekt"), String)
                End If
            End While

            dr.Close()
            conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' When enabled, a GET request passes the stored API value as the api query parameter, and
        ' the response text is not used. A network error propagates out of DoWork after the run
        ' has already been counted.
        If log_bric = True Then
            Dim request As WebClient = New WebClient
            Dim bricbericht As String = request.DownloadString("https://www.backupreport.example/bric/bericht.php?api=" + log_bric_api)
        End If

        ' The second request uses the stored UID name as the parameter name and the stored UID
        ' value as its value. UID id, value 42 and project p give the query id=42&projekt=p.
        If log_bric_wert = True Then
            Dim request2 As WebClient = New WebClient
            Dim bricwertbericht As String = request2.DownloadString("https://www.backupreport.example/bric/installationswert.php?" + log_bric_uid + "=" + log_bric_uid_w + "&projekt=" + log_bric_projekt)
        End If

    End Sub
End Class
