' Runs a background backup: RunBackup6 reads the job settings from a SQL Server Compact database,
' pairs each source folder with each configured target and passes every pair to CopyFolder2.
' CopyFolder2 copies files one at a time and can zip them with DotNetZip and encrypt them with
' FileEncryptor. When PathAccessible rejects a file, it is not read directly. Instead a two-line
' request file goes into the common application-data folder, and the code waits for an answer file
' to report completion before working on the copy placed at the requested path. All UI updates go
' through Invoke with UiCallback delegates because the work runs on the BackgroundWorker thread,
' and cancellation is checked before each target folder and before each file. After copying,
' RunBackup6 reads the online-backup settings, sends web requests for the enabled ones and then
' pauses for a minute before the worker finishes.
Imports System.IO
Imports System.Data.SqlClient

Imports System.ComponentModel
Imports System.Threading
Imports Starksoft.Net.Ftp

Imports Ionic.Zip

Imports System.Data.Sql
Imports System.Data.SqlServerCe

Partial Public Class Form1
    Inherits Form

#Region "backupausführen"


#Region "dateien kopieren"
    ''' <summary>
    ''' DoWork handler of _backup2Worker. conn2 stays open while the job rows are read. For each
    ''' job, conn is opened and closed again to read the target rows, and every source/target pair
    ''' goes to CopyFolder2 with subfolders and overwrite both on.
    ''' </summary>
    Private Sub RunBackup6(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles _backup2Worker.DoWork



        'vorbereitung für die abfrage
        Dim backupausfuehren As Integer

        ' The status label and progress value are set from resolved texts before any database work
        ' starts.
        Invoke(New UiCallback(AddressOf UpdateStatusLabel), New Object() {StringResolver.ResolveString(-896949438)})
        Invoke(New UiCallback(AddressOf SetProgressValue), New Object() {StringResolver.ResolveString(-896950122)})

        ' conn and conn2 use the same connection string, built from datenbankpfad between two
        ' resolved pieces, so both read the same database file.
        Dim conn As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))


        Dim pfad_aufsplittung As String = String.Empty


        Dim conn2 As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        Dim pfad As String = String.Empty


        Dim dateianzahl As Long = 0
        Dim arbeitsname As String = String.Empty
        'anwendungspfad festlegen
        Dim anwendungspfad As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)


        Dim sourcestring As String = String.Empty

        Application.DoEvents()

        Dim inkrementell As Boolean = False

        backupausfuehren = 0
        conn.Open()
        ' Assigning Now to a String uses the current culture's date and time format, so the
        ' suffix's layout depends on the machine's regional settings.
        Dim [date] As String = Now

        ' Colons become dots and spaces become hyphens, so a time like 14:05:09 turns into
        ' 14.05.09 and the suffix can be used inside a folder name.
        [date] = [date].Replace(":"c, "."c)
        [date] = StringResolver.ResolveString(-896958285) & [date].Replace(" "c, "-"c)
        Dim zaehler4 As String = StringResolver.ResolveString(-896958277)
        Dim cmd4 As New SqlCeCommand(zaehler4, conn)


        cmd4.ExecuteNonQuery()
        Dim drd4 As SqlCeDataReader = cmd4.ExecuteReader()


        ' Only the last row's non-null value counts for inkrementell; with no rows it stays False.
        While drd4.Read()
            If Not IsDBNull(drd4(StringResolver.ResolveString(-896925837))) Then
                inkrementell = CBool(drd4(StringResolver.ResolveString(-896925837)))
            End If
        End While
        drd4.Close()
        conn.Close()
        ' For a full run the suffix is cleared, so the target folder names carry no timestamp.
        If inkrementell = False Then
            [date] = String.Empty
        End If

        Try
            conn2.Open()

            Dim abfragebackup As String = StringResolver.ResolveString(-896964135)
            Dim cmdqu As New SqlCeCommand(abfragebackup, conn2)


            cmdqu.ExecuteNonQuery()
            Dim drdqu As SqlCeDataReader = cmdqu.ExecuteReader()


            ' Each row names one source folder, and every target row is paired with it below.
            While drdqu.Read()

                ' A null source column leaves sourcestring as the previous row's value, which is
                ' empty for the first row.
                If Not IsDBNull(drdqu(StringResolver.ResolveString(-896933764))) Then
                    sourcestring = CStr(drdqu(StringResolver.ResolveString(-896933764)))
                End If
                ' Everything up to and including the first separator is removed to get the job
                ' name. If the separator sits at index 2 of a 10-character source, the first 3
                ' characters go and 7 remain. If there is no separator, IndexOf gives -1,
                ' Remove(0, 0) removes nothing and the whole source is kept.
                arbeitsname = sourcestring.Remove(0, sourcestring.IndexOf(StringResolver.ResolveString(-896954364)) + 1)

                Try
                    zaehler4 = StringResolver.ResolveString(-896964109)
                    ' conn was closed after the settings read and is reopened for each job. It is
                    ' closed again after the job's targets, on both the normal and the error path.
                    conn.Open()
                    cmd4 = New SqlCeCommand(zaehler4, conn)
                    cmd4.ExecuteNonQuery()
                    drd4 = cmd4.ExecuteReader()

                    While drd4.Read()

                        ' A null target column leaves pfad unchanged from the previous row, so the
                        ' copy below still runs with that earlier path.
                        If Not IsDBNull(drd4(StringResolver.ResolveString(-896933596))) Then
                            pfad = CStr(drd4(StringResolver.ResolveString(-896933596)))
                            ' Each target path is the stored base folder, the separator and the
                            ' job name. This keeps jobs with different sources apart under the
                            ' same target.
                            pfad = pfad & StringResolver.ResolveString(-896954364) & arbeitsname
                        End If
                        Try



                            ' The file count is only logged. Any error while counting, such as an
                            ' unreadable source, is swallowed so the copy still takes place.
                            Invoke(New UiCallback(AddressOf AppendLog), New Object() {My.Computer.FileSystem.GetFiles(sourcestring, FileIO.SearchOption.SearchAllSubDirectories, StringResolver.ResolveString(-896958327)).Count & StringResolver.ResolveString(-896958217)})
                        Catch ex As Exception

                        End Try

                        Application.DoEvents()
                        Invoke(New UiCallback(AddressOf UpdateProgressView), New Object() {""})
                        ' On cancellation FinishBackup runs and the method returns at once, so the
                        ' online-backup requests and the final pause are skipped.
                        If _backup2Worker.CancellationPending Then
                            Invoke(New UiCallback(AddressOf FinishBackup), New Object() {""})
                            Return
                        End If
                        If inkrementell = True Then

                            ' The timestamp suffix is appended straight after the job name with no
                            ' separator, so an incremental run writes into a folder that is named
                            ' for that moment.
                            pfad = pfad & [date]

                        End If


                        ' bOverWrite is left at its default of True, and subfolders are included.
                        CopyFolder2(sourcestring, pfad, True)
                        Application.DoEvents()
                    End While
                    conn.Close()
                    drd4.Close()
                Catch ex As Exception

                    ' An error with one job's targets is logged and the outer loop moves on to the
                    ' next job.
                    Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896936310) & ex.Message})
                    drd4.Close()
                    conn.Close()

                End Try
            End While
            conn2.Close()
            drdqu.Close()


        Catch ex As Exception
            ' If the job list cannot be read, a message box is shown. The code then still runs
            ' FinishBackup and the online steps.
            MsgBox(ex.Message)
        End Try

        ' The UI is reset after copying finishes: status, counter and progress each get a resolved
        ' text.
        Invoke(New UiCallback(AddressOf FinishBackup), New Object() {""})

        Invoke(New UiCallback(AddressOf UpdateStatusLabel), New Object() {StringResolver.ResolveString(-896949438)})

        Invoke(New UiCallback(AddressOf UpdateCounterLabel), New Object() {StringResolver.ResolveString(-896950122)})
        Invoke(New UiCallback(AddressOf SetProgressValue), New Object() {StringResolver.ResolveString(-896950122)})

        ' The online-backup settings start as False or empty, so a missing row or a read error
        ' disables both requests.
        Dim dropbox_aktivieren As Boolean
        Dim ftp_online_backup As Boolean
        Dim drophaccess_token, ftp_server, ftp_dateiname, ftp_parameter As String
        dropbox_aktivieren = False
        ftp_online_backup = False
        drophaccess_token = String.Empty
        ftp_server = String.Empty
        ftp_dateiname = String.Empty
        ftp_parameter = String.Empty
        Try
            conn.Open()

            Dim zaehler5 As String = StringResolver.ResolveString(-896958446)
            Dim cmd5 As New SqlCeCommand(zaehler5, conn)


            cmd5.ExecuteNonQuery()
            Dim drd5 As SqlCeDataReader = cmd5.ExecuteReader()


            ' As with the other settings reads, the last row's non-null values win.
            While drd5.Read()
                If Not IsDBNull(drd5(StringResolver.ResolveString(-896932581))) Then
                    dropbox_aktivieren = CBool(drd5(StringResolver.ResolveString(-896932581)))
                End If
                If Not IsDBNull(drd5(StringResolver.ResolveString(-896932552))) Then
                    ftp_online_backup = CBool(drd5(StringResolver.ResolveString(-896932552)))
                End If
                If Not IsDBNull(drd5(StringResolver.ResolveString(-896932593))) Then
                    drophaccess_token = CStr(drd5(StringResolver.ResolveString(-896932593)))
                End If
                If Not IsDBNull(drd5(StringResolver.ResolveString(-896932574))) Then
                    ftp_server = CStr(drd5(StringResolver.ResolveString(-896932574)))
                End If
                If Not IsDBNull(drd5(StringResolver.ResolveString(-896932526))) Then
                    ftp_dateiname = CStr(drd5(StringResolver.ResolveString(-896932526)))
                End If
                If Not IsDBNull(drd5(StringResolver.ResolveString(-896932532))) Then
                    ftp_parameter = CStr(drd5(StringResolver.ResolveString(-896932532)))
                End If

            End While
            drd5.Close()
            conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' The access token is URL-escaped, so characters such as & or / in it cannot break the
        ' request's query string.
        If dropbox_aktivieren = True Then


            Dim storage As New System.Net.WebClient()
            Dim jsonRequest As String = storage.DownloadString(StringResolver.ResolveString(-896958429) & Uri.EscapeDataString(drophaccess_token))


        End If
        If ftp_online_backup = True Then


            Dim storagefinal As New System.Net.WebClient()
            ' Server, file name and parameter are each escaped on their own and joined by resolved
            ' query pieces.
            Dim jsonfinal As String = storagefinal.DownloadString(StringResolver.ResolveString(-896958361) & Uri.EscapeDataString(ftp_server) & StringResolver.ResolveString(-896958043) & Uri.EscapeDataString(ftp_dateiname) & StringResolver.ResolveString(-896957999) & Uri.EscapeDataString(ftp_parameter))

        End If

        ' The worker thread stays busy for one minute after the work is done, and IsBusy stays
        ' True the whole time. Calling RunWorkerAsync again during that minute throws an
        ' InvalidOperationException.
        System.Threading.Thread.Sleep(60000)
    End Sub
#End Region
#End Region
    ''' <summary>
    ''' Copies the files directly inside sSrcPath to sDestPath and then recurses into subfolders.
    ''' Every file passes through the same steps: read it directly or through the helper, optionally
    ''' zip it, optionally encrypt it, copy the result, update progress and delete the temporary
    ''' files. The settings are read again from the database on each call, so every folder level
    ''' uses the current values.
    ''' </summary>
    Public Sub CopyFolder2(ByVal sSrcPath As String, ByVal sDestPath As String, Optional ByVal bSubFolder As Boolean = True, Optional ByVal bOverWrite As Boolean = True)
        Dim autostator As Boolean
        Dim cmd As SqlCeCommand
        Dim conn As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956376))

        Dim schluessel As String = String.Empty

        Dim gpgVerschluesseln As Boolean
        Dim sichern_pfad, sichern_pfad2, sichern_pfad3, sichern_pfad4, komprimieren As Boolean
        Dim dr As SqlCeDataReader

        gpgVerschluesseln = False
        sichern_pfad = False
        sichern_pfad2 = False
        sichern_pfad3 = False
        sichern_pfad4 = False
        komprimieren = False
        autostator = False

        Dim sql5 As String
        Dim zip_pfad_extra As String

        'anwendungspfad festlegen
        Dim anwendungspfad As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        ' A trailing separator is added so the resolved folder names below can be appended
        ' directly to the application path.
        If Not anwendungspfad.EndsWith(StringResolver.ResolveString(-896954364)) Then
            anwendungspfad += StringResolver.ResolveString(-896954364)
        End If
        Dim arbeitsverzeichnis_backup As String = anwendungspfad & StringResolver.ResolveString(-896957049)
        Try
            sql5 = StringResolver.ResolveString(-896957758)
            conn.Open()
            cmd = New SqlCeCommand(sql5, conn)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader()

            ' The last row wins. If reading fails, the error is logged and this folder is not
            ' copied, rather than copied without its compression and encryption.
            While dr.Read()
                If Not IsDBNull(dr(StringResolver.ResolveString(-896928638))) Then
                    gpgVerschluesseln = CBool(dr(StringResolver.ResolveString(-896928638)))
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927987))) Then
                    schluessel = CStr(dr(StringResolver.ResolveString(-896927987)))
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927950))) Then
                    sichern_pfad = CBool(dr(StringResolver.ResolveString(-896927950)))
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927964))) Then
                    sichern_pfad2 = CBool(dr(StringResolver.ResolveString(-896927964)))
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896928537))) Then
                    sichern_pfad3 = CBool(dr(StringResolver.ResolveString(-896928537)))
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927954))) Then
                    sichern_pfad4 = CBool(dr(StringResolver.ResolveString(-896927954)))
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927920))) Then
                    komprimieren = CBool(dr(StringResolver.ResolveString(-896927920)))
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927776))) Then
                    autostator = CBool(dr(StringResolver.ResolveString(-896927776)))
                End If

            End While
            dr.Close()
            conn.Close()
        Catch ex As Exception
            conn.Close()
            Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896936310) & ex.Message})
            Exit Sub
        End Try

        ' The staging folder under the application path must exist before any zip or encrypted
        ' file is written into it.
        If Not System.IO.Directory.Exists(anwendungspfad & StringResolver.ResolveString(-896957553)) Then
            System.IO.Directory.CreateDirectory(anwendungspfad & StringResolver.ResolveString(-896957553))
        End If

        Dim ziel As String = String.Empty
        Dim zielCRYPT As String = String.Empty
        Dim zielzip As String = String.Empty

        anwendungspfad = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)


        If Not anwendungspfad.EndsWith(StringResolver.ResolveString(-896954364)) Then
            anwendungspfad += StringResolver.ResolveString(-896954364)
        End If

        ' CreateDirectory also creates missing parent folders, so a target several levels deep
        ' works on the first run.
        If Not System.IO.Directory.Exists(sDestPath) Then
            System.IO.Directory.CreateDirectory(sDestPath)
        End If

        ' Only the files directly inside this folder are listed; subfolders are handled by the
        ' recursion at the end.
        Dim aFileName As String() = System.IO.Directory.GetFiles(sSrcPath)

        Dim Datei_src As String = String.Empty
        Dim Datei_ziel, Datei_ziel2, mailbodystring2 As String
        Datei_ziel = String.Empty
        Datei_ziel2 = String.Empty

        Dim Index As Integer
        For Index = 0 To aFileName.Length - 1
            ' Cancellation returns at once and skips the remaining files and all subfolders of
            ' this level. The caller's loop continues but sees the same pending flag.
            If _backup2Worker.CancellationPending Then

                Return

            End If
            Application.DoEvents()
            ' The target name is the text after the last separator. If that separator is at index
            ' 9 of a 17-character path, Substring(10) keeps the last 7 characters.
            mailbodystring2 = aFileName(Index).Substring(aFileName(Index).LastIndexOf(StringResolver.ResolveString(-896954364)) + 1)

            Invoke(New UiCallback(AddressOf ShowCurrentFile), New Object() {aFileName(Index)})
            Datei_src = aFileName(Index)


            ' Datei_ziel is the staging path for encrypted or zipped output, and Datei_ziel2 is
            ' the path where the helper is asked to place its copy.
            Datei_ziel = anwendungspfad & StringResolver.ResolveString(-896957553) & System.IO.Path.GetFileName(Datei_src)
            Datei_ziel2 = anwendungspfad & StringResolver.ResolveString(-896957533) & System.IO.Path.GetFileName(Datei_src)


            If Not System.IO.Directory.Exists(anwendungspfad & StringResolver.ResolveString(-896957553)) Then
                System.IO.Directory.CreateDirectory(anwendungspfad & StringResolver.ResolveString(-896957553))
            End If

            If Not System.IO.Directory.Exists(anwendungspfad & StringResolver.ResolveString(-896957533)) Then
                System.IO.Directory.CreateDirectory(anwendungspfad & StringResolver.ResolveString(-896957533))
            End If

            ' Files that PathAccessible accepts are read in place. All others go through the
            ' request-and-answer exchange in the Else branch.
            If PathAccessible(Datei_src) Then

                Try

                    If komprimieren = True Then

                        Using zippe = New ZipFile

                            zippe.AddFile(Datei_src)
                            zippe.Save(Datei_ziel & StringResolver.ResolveString(-896957476))
                        End Using
                        ' From here on the zip stands in for the source file. The cleanup below
                        ' deletes it through Datei_ziel2 once it is copied.
                        Datei_src = Datei_ziel & StringResolver.ResolveString(-896957476)
                        Datei_ziel2 = Datei_src


                    End If

                Catch ex As Exception
                    ' If zipping fails, Datei_src and Datei_ziel2 keep their earlier values, so
                    ' the unzipped original goes on to encryption or copying.
                    Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896957503) & ex.Message})
                End Try

                ' Each enabled mode writes into the same Datei_ziel, in the order Rijndael, Aes,
                ' TripleDes and RC2, using the stored key and a size of 4096.
                If gpgVerschluesseln = True Then
                    Dim enc As FileEncryptor = New FileEncryptor

                    If sichern_pfad = True Then
                        enc.Encrypt(Datei_src, Datei_ziel, schluessel, FileEncryptor.EncryptionMode.Rijndael, 4096)
                    End If

                    If sichern_pfad2 = True Then

                        enc.Encrypt(Datei_src, Datei_ziel, schluessel, FileEncryptor.EncryptionMode.Aes, 4096)
                    End If
                    If sichern_pfad3 = True Then

                        enc.Encrypt(Datei_src, Datei_ziel, schluessel, FileEncryptor.EncryptionMode.TripleDes, 4096)

                    End If
                    If sichern_pfad4 = True Then

                        enc.Encrypt(Datei_src, Datei_ziel, schluessel, FileEncryptor.EncryptionMode.RC2, 4096)

                    End If

                    Application.DoEvents()

                Else
                    ' Without encryption the copy step reads Datei_src directly, which is either
                    ' the original file or its zip.
                    Datei_ziel = Datei_src
                End If

            Else
                Dim outputpath As String = String.Empty
                Dim abfragefinal As String = String.Empty

                ' If ReadCounter returns 1, the notice is logged once and the code then polls
                ' every 327 ms until it returns any other value. Only then is a new request
                ' written.
                If ReadCounter() = 1 Then

                    Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896957452)})


                    Do While ReadCounter() = 1
                        System.Threading.Thread.Sleep(327)
                    Loop


                End If
                ' The status label turns blue while the code waits on the helper and goes back to
                ' black once the answer has arrived.
                LogToDatabase(StringResolver.ResolveString(-896936294))
                Invoke(New MethodInvoker(Sub() StatusLabel.ForeColor = Color.Blue))

                ' The request and answer files sit in the common application-data folder, with a
                ' separator ensured at the end of its path.
                outputpath = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                If Not outputpath.EndsWith(StringResolver.ResolveString(-896954364)) Then
                    outputpath &= StringResolver.ResolveString(-896954364)

                End If


                abfragefinal = outputpath & StringResolver.ResolveString(-896957672)

                ' The request file is overwritten with exactly two lines: the source path, then
                ' Datei_ziel2. Datei_ziel2 is where the code afterwards expects the copy to be.
                Dim writer3 As New System.IO.StreamWriter(abfragefinal, False)
                writer3.WriteLine(Datei_src)
                writer3.WriteLine(Datei_ziel2)
                writer3.Close()


                abfragefinal = outputpath & StringResolver.ResolveString(-896957685)
                Dim abfrageausgabe2 As String = String.Empty
                Dim abfrageausgabe22 As String = String.Empty
                Dim abfrageausgabe23 As String() = Nothing

                Try
                    ' Re-reads the answer file every 5 seconds until the text before the first
                    ' separator equals the done marker. A file that can't be read yet counts as
                    ' not done, so the wait goes on until the helper has written its marker.
                    Do While abfrageausgabe2 <> StringResolver.ResolveString(-896957660)
                        Try
                            Dim text3 As System.IO.StreamReader = New System.IO.StreamReader(abfragefinal)
                            abfrageausgabe22 = text3.ReadToEnd
                            ' Only the text before the first separator counts. If the answer has
                            ' no separator, Split returns the whole text as element 0.
                            abfrageausgabe23 = Split(abfrageausgabe22, StringResolver.ResolveString(-896954200))
                            abfrageausgabe2 = abfrageausgabe23(0)
                            text3.Close()
                        Catch
                        End Try

                        Application.DoEvents()
                        System.Threading.Thread.Sleep(5000)

                    Loop
                Catch ex As Exception
                    MsgBox(StringResolver.ResolveString(-896936294) & ex.Message)
                End Try
                Application.DoEvents()
                ' The answer file is overwritten with another resolved text before the next
                ' request. The next wait therefore reads this text and not the previous answer.
                Dim writer4 As New System.IO.StreamWriter(abfragefinal, False)
                writer4.WriteLine(StringResolver.ResolveString(-896957649))
                writer4.Close()

                Invoke(New MethodInvoker(Sub() StatusLabel.ForeColor = Color.Black))

                LogToDatabase(StringResolver.ResolveString(-896950122))
                Application.DoEvents()


                Try



                    ' The helper's copy is zipped with the original full path as the entry name.
                    ' ziel remembers the helper copy so it can be deleted later, and Datei_ziel2
                    ' now names the zip.
                    If komprimieren = True Then

                        Using zippe = New ZipFile
                            zippe.AddFile(Datei_ziel2).FileName = aFileName(Index).ToString

                            zippe.Save(Datei_ziel & StringResolver.ResolveString(-896957476))
                        End Using

                        ziel = Datei_ziel2
                        Datei_ziel2 = Datei_ziel & StringResolver.ResolveString(-896957476)

                    End If


                Catch ex As Exception
                    ' If zipping fails, Datei_ziel2 still names the helper's unzipped copy, and
                    ' that copy is what gets encrypted or copied.
                    Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896957609) & ex.Message})
                End Try

                ' Same order and target as above, but the input is the helper's copy or its zip.
                If gpgVerschluesseln = True Then
                    Dim enc As FileEncryptor = New FileEncryptor


                    If sichern_pfad = True Then
                        enc.Encrypt(Datei_ziel2, Datei_ziel, schluessel, FileEncryptor.EncryptionMode.Rijndael, 4096)
                    End If

                    If sichern_pfad2 = True Then

                        enc.Encrypt(Datei_ziel2, Datei_ziel, schluessel, FileEncryptor.EncryptionMode.Aes, 4096)

                    End If
                    If sichern_pfad3 = True Then

                        enc.Encrypt(Datei_ziel2, Datei_ziel, schluessel, FileEncryptor.EncryptionMode.TripleDes, 4096)
                    End If
                    If sichern_pfad4 = True Then

                        enc.Encrypt(Datei_ziel2, Datei_ziel, schluessel, FileEncryptor.EncryptionMode.RC2, 4096)
                    End If
                    Application.DoEvents()

                Else
                    ' Without encryption the helper's copy or its zip is copied to the target as
                    ' it is.
                    Datei_ziel = Datei_ziel2
                End If

            End If
            zip_pfad_extra = String.Empty
            ' When compressing, the zip suffix is added to the target file name in every copy
            ' branch below.
            If komprimieren = True Then
                zip_pfad_extra = StringResolver.ResolveString(-896957476)



            End If

            ' Calls in this file leave bOverWrite at True, so for them this test always passes. A
            ' False value would skip any file whose plain target name already exists, including
            ' the progress step.
            If bOverWrite Or Not System.IO.File.Exists(sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2) Then
                Application.DoEvents()
                ' backup2inkrementell is a form field, separate from the inkrementell local that
                ' RunBackup6 reads from the database.
                If backup2inkrementell = True Then
                    If My.Computer.FileSystem.GetFileInfo(sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2).Exists = True Then

                        ' On an incremental run an existing target is replaced when its size or its
                        ' UTC creation time differs from the source file; only a file that matches
                        ' in both is skipped. The source is compared with the
                        ' plain target name, without the zip suffix.
                        If Not (My.Computer.FileSystem.GetFileInfo(aFileName(Index)).Length = My.Computer.FileSystem.GetFileInfo(sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2).Length) Or Not (DateTime.Compare(My.Computer.FileSystem.GetFileInfo(aFileName(Index)).CreationTimeUtc, My.Computer.FileSystem.GetFileInfo(sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2).CreationTimeUtc) = 0) Then


                            Invoke(New UiCallback(AddressOf ShowCurrentFile), New Object() {aFileName(Index)})

                            Try
                                ' File.Copy is called with overwrite True, so an outdated target
                                ' is replaced in place.
                                System.IO.File.Copy(Datei_ziel, sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2 & zip_pfad_extra, True)
                                Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896957623) & aFileName(Index) & StringResolver.ResolveString(-896957569) & sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2 & zip_pfad_extra})

                            Catch ex As Exception
                                Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896957623) & ex.Message & StringResolver.ResolveString(-896957886)})

                            End Try

                            Application.DoEvents()

                        End If

                    Else


                        Try

                            ' The log entry is written before the copy, so a failed copy shows
                            ' this line followed by the error line from the Catch.
                            Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896957623) & aFileName(Index) & StringResolver.ResolveString(-896957569) & sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2 & zip_pfad_extra})


                            System.IO.File.Copy(Datei_ziel, sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2 & zip_pfad_extra, True)

                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896936318) & ex.Message & StringResolver.ResolveString(-896957886)})


                        End Try

                    End If
                Else

                    Try

                        Application.DoEvents()

                        Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896957623) & aFileName(Index) & StringResolver.ResolveString(-896957569) & sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2 & zip_pfad_extra})


                        System.IO.File.Copy(Datei_ziel, sDestPath & StringResolver.ResolveString(-896954364) & mailbodystring2 & zip_pfad_extra, True)

                    Catch ex As Exception

                        Invoke(New UiCallback(AddressOf AppendLog), New Object() {StringResolver.ResolveString(-896957623) & ex.Message & StringResolver.ResolveString(-896957886)})


                    End Try


                End If
                Try


                    ' Progress advances by one for every file that reaches this block, including
                    ' incremental files that were skipped because they matched.
                    Invoke(New UiCallback(AddressOf SetProgressValue), New Object() {(ProgressBar1.Value + 1).ToString})
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

                Application.DoEvents()

            End If
            ' Datei_ziel is deleted only when encrypting. Otherwise it names the original source,
            ' the helper's copy or a zip that is cleaned up elsewhere.
            If gpgVerschluesseln = True Then

                Try
                    System.IO.File.Delete(Datei_ziel)

                Catch ex As Exception

                End Try
            End If

            Try
                ' The helper's staging copy, or its zip (or the zip of a file read directly)
                ' when compressing. Errors are ignored because this file may not exist.
                System.IO.File.Delete(Datei_ziel2)

            Catch ex As Exception

            End Try

            Try
                ' After zipping a helper copy, ziel names that unzipped copy, and it is removed
                ' here. Errors are ignored, as for the other deletes.
                If komprimieren = True Then

                    System.IO.File.Delete(ziel)
                End If

            Catch ex As Exception

            End Try


        Next
        If bSubFolder Then
            ' Subfolders are processed after all of this folder's files, depth first in the order
            ' GetDirectories returns them.
            Dim asSubFolder As String() = System.IO.Directory.GetDirectories(sSrcPath)
            Dim subfolder As String = String.Empty

            For Index = 0 To asSubFolder.Length - 1
                ' A subfolder whose path exactly equals the target is skipped, so a target inside
                ' the source is not copied into itself again. The comparison is a plain string
                ' match.
                If asSubFolder(Index) <> sDestPath Then
                    Application.DoEvents()
                    subfolder = asSubFolder(Index).Substring(asSubFolder(Index).LastIndexOf(StringResolver.ResolveString(-896954364)) + 1)
                    ' The target subfolder is the current target, the separator and the
                    ' subfolder's last name part. bOverWrite is passed on, and subfolders are
                    ' always included.
                    CopyFolder2(asSubFolder(Index), sDestPath & StringResolver.ResolveString(-896954364) & subfolder, True, bOverWrite)
                    Application.DoEvents()
                End If
            Next
        End If
        Application.DoEvents()

    End Sub
End Class
