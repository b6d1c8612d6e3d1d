' Backs up one folder tree into another from a Windows form, reading the per-file treatment from a
' local SQL Server Compact options table. SelectBackupFolders collects source and target paths
' into two labels, waits for a second form to finish, then starts a background worker whose DoWork
' sizes Form4's progress bar and calls CopyFolder, which recurses through subfolders and encrypts,
' compresses, copies or unpacks each file. Form4's progress bar and stop label are shared state:
' CopyFolder advances the bar per file and polls the stop label to end early. Other handlers keep
' four algorithm checkboxes mutually exclusive, write autostart registry values, store two option
' flags, and refresh an update-server list from a downloaded text file.
Imports System
Imports System.Net.Mail
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Threading
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Media
Imports Starksoft.Net.Ftp
Imports System.Security.Cryptography
Imports System.Security.Permissions
Imports System.IO.Compression
Imports System.Data.SqlServerCe
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider

Imports Ionic.Zip

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Public efertig, eabbruch As Boolean


    Private Sub ShowReport(sender As Object, e As EventArgs) Handles _button3.Click
        Form4.Show()
    End Sub

    ''' <summary>
    ''' Starting a process with a web address relies on shell execution, which opens the page in the
    ''' default browser.
    ''' </summary>
    Private Sub LaunchProcess(sender As Object, e As EventArgs) Handles Label47.Click
        Dim myProcess As New Process()
        myProcess.StartInfo.FileName = "http://www.vendor.example/Randomizer/start.html"
        myProcess.Start()
    End Sub

    ''' <summary>
    ''' The four algorithm checkboxes act as a radio group: checking one clears the other three.
    ''' Clearing them raises their own CheckedChanged, but those handlers act only when their box is
    ''' checked, so the chain stops after one level.
    ''' </summary>
    Private Sub OnOptionOneChecked(sender As Object, e As EventArgs) Handles _rijndaelCheckBox.CheckedChanged
        If _rijndaelCheckBox.Checked = True Then
            _desCheckBox.Checked = False
            _rc2CheckBox.Checked = False
            _tripleDesCheckBox.Checked = False
        End If

    End Sub

    Private Sub OnOptionTwoChecked(sender As Object, e As EventArgs) Handles _desCheckBox.CheckedChanged
        If _desCheckBox.Checked = True Then
            _rijndaelCheckBox.Checked = False
            _rc2CheckBox.Checked = False
            _tripleDesCheckBox.Checked = False
        End If

    End Sub

    Private Sub OnOptionThreeChecked(sender As Object, e As EventArgs) Handles _rc2CheckBox.CheckedChanged
        If _rc2CheckBox.Checked = True Then
            _rijndaelCheckBox.Checked = False
            _desCheckBox.Checked = False
            _tripleDesCheckBox.Checked = False
        End If

    End Sub

    Private Sub OnOptionFourChecked(sender As Object, e As EventArgs) Handles _tripleDesCheckBox.CheckedChanged
        If _tripleDesCheckBox.Checked = True Then
            _rijndaelCheckBox.Checked = False
            _rc2CheckBox.Checked = False
            _desCheckBox.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Resolves entryName against baseDir and reports whether the result stays under baseDir,
    ''' compared case-insensitively. The separator appended to basePath keeps a sibling such as
    ''' C:\outer from matching base C:\out. Example: baseDir C:\out with entry ..\x.txt resolves to
    ''' C:\x.txt, which does not start with C:\out\, so it returns False; entry sub\x.txt gives
    ''' C:\out\sub\x.txt and returns True.
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal baseDir As String, ByVal entryName As String) As Boolean
        Dim basePath As String = System.IO.Path.GetFullPath(baseDir).TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
        Dim target As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseDir, entryName))
        Return target.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Copies the files of sSrcPath into sDestPath, then recurses into each subfolder when
    ''' bSubFolder is set. bOverWrite is only passed on to the recursive calls; the file copies
    ''' below always overwrite. The options table is read again on every call, including each
    ''' recursive one.
    ''' </summary>
    Sub CopyFolder(ByVal sSrcPath As String, ByVal sDestPath As String, Optional ByVal bSubFolder As Boolean = True, _
        Optional ByVal bOverWrite As Boolean = True)

        Dim connection As SqlCeConnection
        Dim Command As SqlCeCommand
        Dim strSQL As String
        Dim Reader As SqlCeDataReader


        ' Defaults used when the options table cannot be read or a column is NULL.
        Dim passwort As String = String.Empty
        Dim hatpasswort As Boolean = False

        Dim passwortverschlüsseln As Boolean = False
        Dim comprimieren As Boolean = False
        Dim verschlüsseln As Boolean = False
        Dim unkompr As Boolean = False

        Dim versorgen As Boolean = False

        Try

            ' Options live in Userdatabase.sdf under datenbankpfad; if opening or reading fails,
            ' the message is shown and any flag not yet read keeps its False or empty default, so
            ' files are then copied plainly.
            connection = New SqlCeConnection("DataSource=" & datenbankpfad & "\Userdatabase.sdf")
            connection.Open()


            strSQL = "SELECT * from Optionen"

            Command = New SqlCeCommand(strSQL, connection)

            Command.ExecuteNonQuery()

            Reader = Command.ExecuteReader()

            ' Each row overwrites the flags, so with several rows the last row read decides; a
            ' NULL column leaves the earlier value.
            While Reader.Read()

                If Not IsDBNull(Reader("hatpasswort")) Then
                    hatpasswort = Reader("hatpasswort")
                End If

                If Not IsDBNull(Reader("passwort")) Then
                    passwort = Reader("passwort")
                End If


                If Not IsDBNull(Reader("passwortverschlüsseln")) Then
                    passwortverschlüsseln = Reader("passwortverschlüsseln")
                End If

                If Not IsDBNull(Reader("comprimieren")) Then
                    comprimieren = Reader("comprimieren")
                End If

                If Not IsDBNull(Reader("verschlüsseln")) Then
                    verschlüsseln = Reader("verschlüsseln")
                End If

                If Not IsDBNull(Reader("unkompr")) Then
                    unkompr = Reader("unkompr")
                End If

                If Not IsDBNull(Reader("versorgen")) Then
                    versorgen = Reader("versorgen")
                End If

            End While

            Reader.Close()

            connection.Close()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

        ' The destination is created before any file is written, which also builds the nested
        ' target folder on each recursive call.
        If Not Directory.Exists(sDestPath) Then
            Directory.CreateDirectory(sDestPath)
        End If

        Dim verschlüsselt As Integer = 0


        ' VB converts True to -1, so the sum runs from 0 to -3 and only zero versus non-zero is
        ' used. Example: local and FTP checked, Dropbox not, gives -1 + 0 + -1 = -2, which counts
        ' as a target selected.
        verschlüsselt = CType(_localCheckBox.Checked, Integer) + CType(_dropboxCheckBox.Checked, Integer) + CType(_ftpCheckBox.Checked, Integer)


        Dim aDirectories() As String = Directory.GetFiles(sSrcPath)

        For Each path As String In aDirectories
            Try
                ' Progress updates are wrapped so a value past ProgressBar1.Maximum or a failed
                ' label update never stops the copy.
                Form4.ProgressBar1.Value = Form4.ProgressBar1.Value + 1
                Form4.lblzahl.Text = Form4.ProgressBar1.Value.ToString
                Form4.lblname.Text = path

            Catch ex As Exception

            End Try
            ' cname is the file name after the last separator; it is appended to sDestPath with a
            ' backslash to form the target path.
            Dim cname As String = path.Substring(path.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)

            Dim comprimieren1 As New FileEncryptor

            ' The first set flag wins, in the order passwortverschlüsseln, comprimieren,
            ' verschlüsseln, unkompr, and each chooses a FileEncryptor mode with a 4096 buffer.
            ' Those modes write the file only when at least one target box is checked.
            If passwortverschlüsseln Then

                If verschlüsselt <> 0 Then
                    comprimieren1.EncryptFile(path, sDestPath & "\" & cname, passwort, FileEncryptor.EncryptionMode.Try_CRYPT_ENCRYPT, 4096)
                End If

            ElseIf comprimieren = True Then
                If verschlüsselt <> 0 Then
                    comprimieren1.EncryptFile(path, sDestPath & "\" & cname, passwort, FileEncryptor.EncryptionMode.Try_CRYPT_ZIP_ONLY, 4096)
                End If

            ElseIf verschlüsseln = True Then
                If verschlüsselt <> 0 Then
                    comprimieren1.EncryptFile(path, sDestPath & "\" & cname, passwort, FileEncryptor.EncryptionMode.Try_CRYPT_ZIP_THAN_ENCRYPT, 4096)
                End If

            ElseIf unkompr = True Then
                If verschlüsselt <> 0 Then
                    comprimieren1.EncryptFile(path, sDestPath & "\" & cname, passwort, FileEncryptor.EncryptionMode.Try_CRYPT_UNKOMP, 4096)
                End If


            Else
                ' With no processing flag set, the file is copied with overwrite whether or not a
                ' target box is checked.
                If verschlüsselt = 0 Then
                    File.Copy(path, sDestPath & "\" & cname, True)
                Else

                    File.Copy(path, sDestPath & "\" & cname, True)


                End If

            End If
            ' When no target box is checked the file is copied plainly here, whatever mode the
            ' options chose, so the destination still receives every file.
            If verschlüsselt = 0 Then
                File.Copy(path, sDestPath & "\" & cname, True)
            End If

            ' Pumping messages between files keeps the windows repainting and lets a stop click
            ' change Form4.lblstop.
            Application.DoEvents()

            ' With versorgen set, the file just written to the destination is opened as a zip
            ' archive, its entries are extracted into sDestPath overwriting existing files, and
            ' the archive is deleted. A file that is not a valid archive fails at Read and is
            ' reported, and the copy stays in place because the delete is skipped.
            If versorgen = True Then

                Try
                    Dim filename As String
                    Dim targetDirectory As String
                    filename = sDestPath & "\" & cname
                    targetDirectory = sDestPath


                    Using zip1 As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(filename)
                        Dim e1 As ZipEntry
                        For Each e1 In zip1
                            ' Entries whose resolved path would land outside sDestPath are skipped
                            ' rather than extracted.
                            If IsInsideFolder(sDestPath, e1.FileName) Then
                                e1.Extract(sDestPath, ExtractExistingFileAction.OverwriteSilently)
                            End If
                            Application.DoEvents()
                        Next

                    End Using

                    File.Delete(sDestPath & "\" & cname)


                Catch ex As Exception
                    MsgBox("Error while extracting the file" & sDestPath & "\" & cname & ex.Message)
                End Try
            End If
            ' The stop label is checked after each file; a match ends this call, and the recursive
            ' caller sees the same label before its next subfolder and ends too.
            If Form4.lblstop.Text = StringTable.ResolveString(-896936294) Then
                Exit Sub
            End If
        Next

        If bSubFolder Then
            ' Get Sub Folder 
            Dim aSubFolders() As String = Directory.GetDirectories(sSrcPath)

            For Each subfolder As String In aSubFolders
                If Form4.lblstop.Text = StringTable.ResolveString(-896936294) Then
                    Exit Sub
                End If
                ' A subfolder whose path equals the destination is skipped, so a target placed
                ' directly inside the source is not copied into itself. The comparison is exact
                ' text, so a differing case or trailing separator would not match.
                If subfolder <> sDestPath Then
                    Dim cname As String = subfolder.Substring(subfolder.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                    CopyFolder(subfolder, sDestPath & "\" & cname, bSubFolder, bOverWrite)
                End If

            Next subfolder
        End If

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Runs on the background worker. It resets Form4's stop label to its running text, sets the
    ''' bar's maximum to the recursive file count of the source so CopyFolder's per-file increments
    ''' fill it, then copies the source label's path to the destination label's path with subfolders
    ''' and overwrite. Any exception ends the run with a message box.
    ''' </summary>
    Private Sub BackupWorkerDoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles _recodeWorker.DoWork
        Form4.Show()
        Try
            Form4.lblstop.Text = StringTable.ResolveString(-896950122)
            Form4.ProgressBar1.Value = 0
            Form4.ProgressBar1.Maximum = My.Computer.FileSystem.GetFiles(_pathLabel.Text, FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count
            Form4.lblmax.Text = Form4.ProgressBar1.Maximum.ToString

            Me.CopyFolder(_pathLabel.Text, _pathLabel2.Text, True, True)

        Catch ex As Exception

            Dim Message As String = ex.Message

            MsgBox(Message)

        End Try

        ' Keeps Form4 open for two seconds after the copy ends before closing it.
        System.Threading.Thread.Sleep(2000)
        Form4.Close()

    End Sub


    ''' <summary>
    ''' Asks for a source folder, then a target folder; cancelling either dialog leaves both labels
    ''' unchanged and starts nothing. After both are chosen the paths go into the two labels that
    ''' BackupWorkerDoWork reads, and Form10 is shown before the worker can start.
    ''' </summary>
    Private Sub SelectBackupFolders(sender As Object, e As EventArgs) Handles _button4.Click, OpenBackupButton.Click

        Dim velig As String = String.Empty

        Dim sigla As String = String.Empty

        Dim fbd As New FolderBrowserDialog()

        If Form1.GermanToolStripMenuItem.Checked Then
            fbd.Description = "Bitte wählen Sie aus, von welchem Ordner etwas zu kopieren und dann wohin etwas kopiert werden soll aus."
        Else
            fbd.Description = "Please choose a folder."

        End If

        Dim fbdresult As DialogResult = fbd.ShowDialog(Me)

        If fbdresult = DialogResult.OK Then
            velig = fbd.SelectedPath

            Dim fbd1 As New FolderBrowserDialog()
            If Form1.GermanToolStripMenuItem.Checked Then
                fbd1.Description = "Bitte wählen Sie den Ziel-Pfad aus."
            Else
                fbd1.Description = "Please choose the target path."

            End If

            Dim fbdresult1 As DialogResult = fbd1.ShowDialog(Me)

            If fbdresult1 = DialogResult.OK Then
                sigla = fbd1.SelectedPath

                _pathLabel.Text = velig
                _pathLabel2.Text = sigla

                Application.DoEvents()

                Form1.efertig = False

                Form10.Show()

                Application.DoEvents()

                ' Pumps messages until Form10 sets Form1.efertig. Form1.eabbruch is then reset so the
                ' next run is not cancelled at once.
                While Form1.efertig = False
                    Application.DoEvents()

                End While

                ' A cancel reported through Form1.eabbruch ends here without starting the worker.
                If Form1.eabbruch = True Then

                    Form1.eabbruch = False

                    Exit Sub
                End If

                ' The copy runs on _recodeWorker so the long file loop does not run inside this
                ' click handler.
                _recodeWorker.RunWorkerAsync()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Turning the checkbox on or off first tries the machine-wide autostart entry; if that throws,
    ''' a message is shown and the per-user entry is tried instead. A failure in that fallback is
    ''' not caught here.
    ''' </summary>
    Private Sub OnAutostartCheckedChanged(sender As Object, e As EventArgs) Handles _checkBox1.CheckedChanged

        If _checkBox1.Checked = True Then
            Try
                Autostart(True)
            Catch ex As Exception
                MsgBox(StringTable.ResolveString(-896993087))
                Autostart2(True)
            End Try

        Else
            Try
                Autostart(False)
            Catch ex As Exception
                MsgBox(StringTable.ResolveString(-896992878))
                Autostart2(False)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Adds or removes a value named after the assembly, holding the entry assembly's path, under a
    ''' LocalMachine subkey opened for writing. OpenSubKey returns Nothing for a missing key, and
    ''' writing needs rights to that hive, so either case throws and drives the caller's fallback.
    ''' DeleteValue is called with False so removing an absent value does not throw.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Sub Autostart(ByVal AutostartEnable As Boolean)

        Dim rkLW As RegistryKey

        rkLW = Registry.LocalMachine.OpenSubKey(StringTable.ResolveString(-896992931), True)

        If AutostartEnable = True Then
            rkLW.SetValue(My.Application.Info.AssemblyName, Assembly.GetEntryAssembly().Location)
        Else
            rkLW.DeleteValue(My.Application.Info.AssemblyName, False)
        End If

        rkLW.Close()

    End Sub

    ''' <summary>
    ''' Same as Autostart but under CurrentUser with the same subkey path, used as the fallback when
    ''' the machine-wide write fails.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Sub Autostart2(ByVal AutostartEnable As Boolean)

        Dim rkLW As RegistryKey

        rkLW = Registry.CurrentUser.OpenSubKey(StringTable.ResolveString(-896992931), True)

        If AutostartEnable = True Then
            rkLW.SetValue(My.Application.Info.AssemblyName, Assembly.GetEntryAssembly().Location)
        Else
            rkLW.DeleteValue(My.Application.Info.AssemblyName, False)
        End If

        rkLW.Close()

    End Sub

    ''' <summary>
    ''' Stores the checkbox state as the text 'True' or 'False' in vor_Start_Fenster on every row of
    ''' Optionen, since the update has no WHERE clause. The connection is opened outside the Try, so
    ''' a failure to open propagates out of the handler.
    ''' </summary>
    Private Sub ApplyFirstSqlOption(sender As Object, e As EventArgs) Handles _checkBox2.CheckedChanged
        Dim Connection As New SqlCeConnection("DataSource=" & datenbankpfad & "\Userdatabase.sdf")
        Dim Command As SqlCeCommand
        Dim strSQL As String = String.Empty

        Connection.Open()

        If _checkBox2.Checked = True Then
            Try

                strSQL = "update Optionen set vor_Start_Fenster = 'True'"

                Command = New SqlCeCommand(strSQL, Connection)
                Command.ExecuteNonQuery()


            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            Try

                strSQL = "update Optionen set vor_Start_Fenster = 'False'"

                Command = New SqlCeCommand(strSQL, Connection)
                Command.ExecuteNonQuery()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        Connection.Close()

    End Sub

    ''' <summary>
    ''' Same pattern as ApplyFirstSqlOption, for the Loginfenster column.
    ''' </summary>
    Private Sub ApplySecondSqlOption(sender As Object, e As EventArgs) Handles _checkBox3.CheckedChanged
        Dim Connection As New SqlCeConnection("DataSource=" & datenbankpfad & "\Userdatabase.sdf")
        Dim Command As SqlCeCommand
        Dim strSQL As String = String.Empty

        Connection.Open()

        If _checkBox3.Checked = True Then
            Try

                strSQL = "update Optionen set Loginfenster = 'True'"

                Command = New SqlCeCommand(strSQL, Connection)
                Command.ExecuteNonQuery()


            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            Try

                strSQL = "update Optionen set Loginfenster = 'False'"

                Command = New SqlCeCommand(strSQL, Connection)
                Command.ExecuteNonQuery()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        Connection.Close()

    End Sub

    Private Sub OnPlaceholderClick(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Replaces the stored update-server list with the contents of liste.txt downloaded into the
    ''' application folder, then fills both combo boxes with the aaaa column. File.Delete does not
    ''' throw when the old copy is absent; a failed download shows a message and leaves the table
    ''' untouched.
    ''' </summary>
    Private Sub RefreshFromServer(sender As Object, e As EventArgs) Handles Button5.Click

        Cursor.Current = Cursors.WaitCursor
        Dim reader As SqlCeDataReader
        Dim Command As SqlCeCommand
        Dim Connection As SqlCeConnection


        Dim DownloadUri As Uri = New Uri("http://www.vendor.example/downloads/Updates/liste.txt")

        File.Delete(AppDomain.CurrentDomain.BaseDirectory & "liste.txt")


        Try
            My.Computer.Network.DownloadFile(DownloadUri, AppDomain.CurrentDomain.BaseDirectory & "liste.txt")

        Catch ex As Exception

            MsgBox("Die Webseite konnte nicht erreicht werden" & ex.Message)


            Exit Sub

        End Try

        Connection = New SqlCeConnection("DataSource=" & datenbankpfad & "\Userdatabase.sdf")
        Connection.Open()

        Dim agfa As StreamReader
        Dim vor, d As String
        agfa = New StreamReader(AppDomain.CurrentDomain.BaseDirectory & "liste.txt")
        Dim r As String = String.Empty
        d = agfa.ReadToEnd

        Dim tokez() As String
        ' The file is a semicolon-separated run of pairs: each even-indexed token goes to aaaa and
        ' the token after it to zahlen.
        tokez = Split(d, ";")

        r = tokez(0)

        agfa.Close()

        Dim i As Integer = 0
        Dim j As Integer = 0


        Try

            ' All old rows are cleared first; a failure here is ignored and the inserts still run.
            vor = "Delete from Updateserverliste"

            Command = New SqlCeCommand(vor, Connection)

            Command.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' The loop tests r before each pass, so an empty first token inserts nothing. Example
            ' with a;1;b;2: i=0 inserts (a,1), i=2 inserts (b,2), and at i=4 reading tokez(4)
            ' throws outside the inner Try, which the outer empty Catch turns into the end of the
            ' loop.
            Do Until (r = String.Empty)
                r = tokez(i)
                Try

                    vor = "Insert into Updateserverliste (aaaa,zahlen) values (@aaaa,@zahlen)"

                    Command = New SqlCeCommand(vor, Connection)
                    Command.Parameters.AddWithValue("@aaaa", tokez(i))
                    Command.Parameters.AddWithValue("@zahlen", tokez(i + 1))

                    Command.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                i = i + 2
            Loop

        Catch ex As Exception

        End Try


        Try

            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()

            vor = "Select * from Updateserverliste"

            Command = New SqlCeCommand(vor, Connection)
            Command.ExecuteNonQuery()
            reader = Command.ExecuteReader()

            ' Both combo boxes get the same aaaa values in the order the reader returns them; NULL
            ' values are skipped.
            While reader.Read()

                If Not IsDBNull(reader("aaaa")) Then
                    ComboBox1.Items.Add(CStr(reader("aaaa")))
                End If

                If Not IsDBNull(reader("aaaa")) Then
                    ComboBox2.Items.Add(CStr(reader("aaaa")))
                End If
            End While
            reader.Close()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does the same as RefreshFromServer for the second button: download, clear the table,
    ''' reinsert the pairs and refill both combo boxes.
    ''' </summary>
    Private Sub RefreshFromServerRetry(sender As Object, e As EventArgs) Handles Button6.Click
        Cursor.Current = Cursors.WaitCursor
        Dim reader As SqlCeDataReader
        Dim Command As SqlCeCommand
        Dim Connection As SqlCeConnection


        Dim DownloadUri As Uri = New Uri("http://www.vendor.example/downloads/Updates/liste.txt")

        File.Delete(AppDomain.CurrentDomain.BaseDirectory & "liste.txt")


        Try
            My.Computer.Network.DownloadFile(DownloadUri, AppDomain.CurrentDomain.BaseDirectory & "liste.txt")

        Catch ex As Exception

            MsgBox("Die Webseite konnte nicht erreicht werden" & ex.Message)


            Exit Sub

        End Try

        Connection = New SqlCeConnection("DataSource=" & datenbankpfad & "\Userdatabase.sdf")
        Connection.Open()

        Dim agfa As StreamReader
        Dim vor, d As String
        agfa = New StreamReader(AppDomain.CurrentDomain.BaseDirectory & "liste.txt")
        Dim r As String = String.Empty
        d = agfa.ReadToEnd

        Dim tokez() As String
        tokez = Split(d, ";")

        r = tokez(0)

        agfa.Close()

        Dim i As Integer = 0
        Dim j As Integer = 0


        Try

            vor = "Delete from Updateserverliste"

            Command = New SqlCeCommand(vor, Connection)

            Command.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            Do Until (r = String.Empty)
                r = tokez(i)
                Try

                    vor = "Insert into Updateserverliste (aaaa,zahlen) values (@aaaa,@zahlen)"

                    Command = New SqlCeCommand(vor, Connection)
                    Command.Parameters.AddWithValue("@aaaa", tokez(i))
                    Command.Parameters.AddWithValue("@zahlen", tokez(i + 1))

                    Command.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                i = i + 2
            Loop

        Catch ex As Exception

        End Try


        Try

            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()

            vor = "Select * from Updateserverliste"

            Command = New SqlCeCommand(vor, Connection)
            Command.ExecuteNonQuery()
            reader = Command.ExecuteReader()

            While reader.Read()

                If Not IsDBNull(reader("aaaa")) Then
                    ComboBox1.Items.Add(CStr(reader("aaaa")))
                End If

                If Not IsDBNull(reader("aaaa")) Then
                    ComboBox2.Items.Add(CStr(reader("aaaa")))
                End If
            End While
            reader.Close()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub OpenOptions(sender As Object, e As EventArgs) Handles _button2.Click
        Form3.Show()
    End Sub

    Private Sub OnBlankClick(sender As Object, e As EventArgs)


    End Sub
End Class
