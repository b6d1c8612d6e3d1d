Imports System.IO
Imports System.Threading
Imports System.Net.Mail
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Ionic.Zip
Imports System.Reflection
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.AccessControl
Imports AppLimit.CloudComputing.SharpBox
Imports System.Runtime.InteropServices
Imports System.Data.SqlServerCe
Imports System.Security.Principal


Partial Public Class Form1
    Inherits Form



    ''' <summary>
    ''' Returns 0 when the key has no row or a null value. A non-numeric stored value throws on
    ''' conversion, so a message is shown and 0 comes back.
    ''' </summary>
    Private Function ReadCounter() As Integer

        Dim counter As Integer

        Dim con2 As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False;")
        Dim reader As SqlCeDataReader
        Dim command As SqlCeCommand

        Try
            con2.Open()
            Dim query As String = "SELECT STRING_VAR FROM SETTINGS Where KEY_VAR='letzteinaktivitaet'"
            command = New SqlCeCommand(query, con2)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read()
                If Not (IsDBNull(reader("STRING_VAR")) = True) Then
                    counter = reader("STRING_VAR")
                End If
            End While
            con2.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return counter

    End Function

    ''' <summary>
    ''' Suchfeld picks the column: "int" reads STRING_VAR, "long" LONG_VAR, "text" TEXT_VAR. Any
    ''' other value leaves the query empty, so execution fails, a message is shown and an empty
    ''' string is returned.
    ''' </summary>
    Private Function QueryStatusValue(ByVal key As String, ByVal Suchfeld As String) As String
        Dim query As String = String.Empty
        Dim con2 As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False;")
        Dim reader As SqlCeDataReader
        Dim command As SqlCeCommand

        Dim result As String = String.Empty


        Try
            con2.Open()

            If Suchfeld = "int" Then
                query = "SELECT STRING_VAR FROM SETTINGS where KEY_VAR=@key"
            ElseIf Suchfeld = "long" Then
                query = "SELECT LONG_VAR FROM SETTINGS where KEY_VAR=@key"
            ElseIf Suchfeld = "text" Then
                query = "SELECT TEXT_VAR FROM SETTINGS where KEY_VAR=@key"
            End If

            command = New SqlCeCommand(query, con2)
            ' A null key is sent as an empty string so the parameter always has a value.
            command.Parameters.AddWithValue("@key", If(key, String.Empty))
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            While reader.Read()
                If Not (IsDBNull(reader(0)) = True) Then
                    result = reader(0)
                End If
            End While
            con2.Close()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
        Return result

    End Function


    ''' <summary>
    ''' Admins skip the stored credential lookup, so the password stays empty and the process starts
    ''' under the current user name with no password.
    ''' </summary>
    Private Function StartProcessAsUser(ByVal fileName As String, ByVal arguments As String) As Process
        Dim proc As Process

        Dim secpassw As String = String.Empty
        Dim usernamea As String = String.Empty

        Dim privilegeChecker As New ProcessPrivilegeChecker

        Dim isadmin As Boolean = privilegeChecker.userisadmin

        Dim con2 As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False;")
        Dim reader As SqlCeDataReader
        Dim command As SqlCeCommand

        If isadmin = True Then

        Else
            Try
                con2.Open()

                ' Only the last matching row is kept if the key appears more than once.
                Dim query As String = "SELECT STRING_VAR, SECSTRING_VAR FROM SETTINGS Where KEY_VAR='usern'"
                command = New SqlCeCommand(query, con2)
                command.ExecuteNonQuery()
                reader = command.ExecuteReader()

                While reader.Read()
                    usernamea = reader("STRING_VAR")
                    secpassw = reader("SECSTRING_VAR")
                End While

                reader.Close()
                con2.Close()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If

        ' ProcessStartInfo.Password accepts only a SecureString, so the stored text is copied into
        ' one character by character.
        Dim [in] As New SecureString
        [in].Clear()
        For Each c As Char In secpassw
            [in].AppendChar(c)
        Next


        Try
            Dim pinfo As ProcessStartInfo
            pinfo = New ProcessStartInfo(fileName, arguments)


            If Environment.OSVersion.Version.Major >= 5 Then
                pinfo.Verb = "runas"
                ' UseShellExecute must be False whenever UserName and Password are set, or
                ' Process.Start throws.
                pinfo.UseShellExecute = False
                pinfo.Password = [in]
                pinfo.UserName = Environment.UserName
                proc = Process.Start(pinfo)
            Else
                proc = Process.Start(pinfo)

            End If

        Catch ex As Exception
            MsgBox("Beim Ausführen mit verminderten rechten ist ein Fehler aufgetreten: " & ex.Message)
            ' Callers get Nothing when the start fails and must check for it.
            proc = Nothing
        End Try

        Return proc
    End Function

    Private Sub OnFullBackupCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _localCheckBox.CheckedChanged
        If _localCheckBox.Checked Then
            BackupFiles = True
        Else
            BackupFiles = False
        End If
    End Sub

    Private Sub OnLogCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _ftpCheckBox.CheckedChanged
        If _ftpCheckBox.Checked Then
            BackupLogs = True
        Else
            BackupLogs = False
        End If
    End Sub

    Private Sub OnResultCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _dropboxCheckBox.CheckedChanged


        ' GetDirectoryName has no trailing separator except at a drive root, so one is added
        ' before appending the file name.
        Dim path As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        If Not path.EndsWith("\") Then
            path = path & "\"
        End If

        If _dropboxCheckBox.Checked Then

            ' The documents option needs dw.exe next to the executable. Without it the box is
            ' unchecked again and the options tab for the download is opened.
            If File.Exists(path & "dw.exe") Then
                BackupDocuments = True
            Else
                MsgBox("External Device Support benötigt die Datei dw.exe. Bitte laden Sie die Datei Runterladen. " &
                       "Sie können die Datei auch herunterladen und in das Programmverzeichnis kopieren.")
                My.Forms.Form2.Show()
                My.Forms.Form2._tabControl1.SelectTab(1)
                My.Forms.Form2.Button5.Focus()
                _dropboxCheckBox.Checked = False
                BackupDocuments = False
            End If


        Else
            BackupDocuments = False
        End If

    End Sub

    Private Sub OnStartClick(ByVal sender As Object, ByVal e As EventArgs) Handles _action4Button.Click

        Try
            Me.BackgroundWorker4.RunWorkerAsync()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so every label or message update goes through Invoke to the UI
    ''' thread.
    ''' </summary>
    Private Sub OnBackupDoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BackgroundWorker4.DoWork
        Try

            Me.Invoke(New UiCallback(AddressOf Me.AppendLogLine), New Object() {CStr(Now) & " Source Value "})

            Me._pointTimer.Start()

            Call Me.aenderungindb()
            Me._pointTimer.Stop()
            Me.Invoke(New UiCallback(AddressOf Me.AppendLogLine), New Object() {vbCr & CStr(Now) & " Job beendet"})


        Catch exc As Exception

            Me.Invoke(New UiCallback(AddressOf Me.showmessage), New Object() {"Anscheinend ist ein Fehler aufgetreten: " & exc.Message})

        End Try
    End Sub

    Private Sub VerifyDatabase()

        Dim datenbankrepair As New SqlCeEngine("Data Source=" & datenbankpfad & ";Persist Security Info=False;")

        ' The repair runs only when verification fails, and RecoverAllPossibleRows keeps every row
        ' that can still be read.
        If Not datenbankrepair.Verify() Then
            MessageBox.Show("Die Datenbank ist defekt und wird repariert. Sofern Repair erfolgreich war, starten Sie das Programm bitte neu.")
            datenbankrepair.Repair(Nothing, RepairOption.RecoverAllPossibleRows)

        Else
            MsgBox("Datenbank wurde bereits repariert.")

        End If

    End Sub


    ''' <summary>
    ''' With GetIdealSize False the raw byte total is returned as text. Otherwise it is scaled, e.g.
    ''' 1536 bytes gives "1.5 KB". Exactly 1024 bytes matches neither the KB nor the "&lt; 1024"
    ''' case and falls through to "1024 Byte".
    ''' </summary>
    Public Function GetFolderSize(ByVal path As String, Optional ByVal searchpattern As String = "*.*", _
                                  Optional ByVal searchoption As SearchOption = SearchOption.AllDirectories, _
                                  Optional ByVal GetIdealSize As Boolean = False) As String

        Dim tempLen As Long = 0
        Dim file As String
        For Each file In IO.Directory.GetFiles(path, searchpattern, searchoption)
            Dim fi As New FileInfo(file)
            tempLen += fi.Length
        Next
        If GetIdealSize = True Then
            Select Case tempLen
                Case Is > 1024L * 1024 * 1024 * 1024 '1TB
                    Return tempLen / 1024 / 1024 / 1024 / 1024 & " TB"
                Case Is > 1024 * 1024 * 1024 '1GB
                    Return tempLen / 1024 / 1024 / 1024 & " GB"
                Case Is > 1024 * 1024 '1MB
                    Return tempLen / 1024 / 1024 & " MB"
                Case Is > 1024 '1KB
                    Return tempLen / 1024 & " KB"
                Case Is < 1024 '1B
                    Return tempLen & " Byte"
                Case Else
                    Return tempLen & " Byte"
            End Select
        Else
            Return tempLen
        End If
    End Function


    ''' <summary>
    ''' Only the first line of the "force" file, up to the first carriage return, is used. An empty
    ''' file still yields one empty element, so werte(0) exists.
    ''' </summary>
    Private Sub LoadResultFile(ByVal sender As Object, ByVal e As FileSystemEventArgs) Handles _handoverWatcher.Created


        Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

        If Not path.EndsWith("\") Then
            path = path & "\"
        End If

        Dim filevarevent As String = path & "force"

        Me.Invoke(New UiCallback(AddressOf Me.showmessage), New Object() {"Folder'force' created."})

        Try

            Dim read As StreamReader = New StreamReader(filevarevent)
            Dim str As String = read.ReadToEnd()
            read.Close()

            Dim werte() As String = Split(str, vbCr)

            _backup2OwnListBox.Text = werte(0)


        Catch ex As Exception

            Me.Invoke(New UiCallback(AddressOf Me.showmessage), New Object() {ex.Message})

        End Try

    End Sub


    ''' <summary>
    ''' runvergleich blocks re-entry. Application.DoEvents inside the wait loop pumps messages, so
    ''' without the flag a second click could start a nested comparison. OnRunComparisonAgain shares
    ''' the same flag, so only one of the two runs at a time.
    ''' </summary>
    Private Sub OnRunComparison(ByVal sender As Object, ByVal e As EventArgs) Handles _action10Button.Click

        If Me.runvergleich = True Then

        Else
            runvergleich = True

            Dim command4errorlog As SqlCeCommand


            Dim jobroller As Integer = 0
            Dim conerror As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False;")

            Try
                conerror.Open()
            Catch ex As Exception
                RichTextBox1.AppendText(ex.Message)
                runvergleich = False
                Exit Sub
            End Try

            Try

                ' The start request is written before the wait, so the other side sees
                ' vergleichstart set to TRUE while this side polls.
                Dim Querychangeondb As String = "Update SETTINGS set BOOL_VAR=" & "'" & "TRUE" & "'" & " where KEY_VAR=" & "'" & "vergleichstart" & "'"

                command4errorlog = New SqlCeCommand(Querychangeondb, conerror)
                command4errorlog.ExecuteNonQuery()

            Catch ex As Exception
                RichTextBox1.AppendText(ex.Message)
            End Try


            Application.DoEvents()

            Call WriteEndStamp()

            RichTextBox1.AppendText(CStr(Now) & " Vergleich gestartet" & vbCr)


            ' Polls bereitvergleichproof every 500 ms until it holds a nonzero value. DoEvents
            ' keeps the window responsive because this runs on the UI thread.
            While jobroller = 0

                Try

                    Dim Querychangeondb As String = "Select BOOL_VAR from SETTINGS where KEY_VAR=" & "'" & "bereitvergleichproof" & "'"
                    Dim tablecontent4errorlog As SqlCeDataReader


                    command4errorlog = New SqlCeCommand(Querychangeondb, conerror)
                    command4errorlog.ExecuteNonQuery()

                    tablecontent4errorlog = command4errorlog.ExecuteReader()

                    While tablecontent4errorlog.Read()

                        If Not (IsDBNull(tablecontent4errorlog("BOOL_VAR")) = True) Then
                            jobroller = tablecontent4errorlog("BOOL_VAR")
                        End If

                    End While

                    tablecontent4errorlog.Close()

                    Threading.Thread.Sleep(500)

                    RichTextBox1.AppendText("*** ")

                Catch ex As Exception
                    RichTextBox1.AppendText(ex.Message)
                End Try

                Application.DoEvents()

            End While


            RichTextBox1.AppendText("Server erwartet Synchronisierung." & vbCr)


            Try

                ' The ready flag is reset to FALSE so the next comparison waits for a fresh signal
                ' rather than passing at once.
                Dim Querychangeondb As String = "Update SETTINGS set BOOL_VAR=" & "'" & "FALSE" & "'" & " where KEY_VAR=" & "'" & "bereitvergleichproof" & "'"

                command4errorlog = New SqlCeCommand(Querychangeondb, conerror)
                command4errorlog.ExecuteNonQuery()

            Catch ex As Exception
                RichTextBox1.AppendText(ex.Message)
            End Try


            conerror.Close()


            ' RunWorkerAsync throws while the worker is still busy. The exception is ignored, so
            ' no second run starts.
            Try
                Me.BackgroundWorker4.RunWorkerAsync()
            Catch ex As Exception

            End Try

            ' The flag is cleared only after the wait and the worker start, so a new comparison
            ' can begin only once this one has handed off.
            runvergleich = False

        End If

    End Sub


    Private Sub OnRunComparisonAgain(ByVal sender As Object, ByVal e As EventArgs) Handles _action3Button.Click

        ' Same guard and sequence as OnRunComparison, using the shared runvergleich flag.
        If Me.runvergleich = True Then

        Else
            runvergleich = True

            Dim command4errorlog As SqlCeCommand


            Dim jobroller As Integer = 0
            Dim conerror As New SqlCeConnection("Data Source=" & datenbankpfad & ";Persist Security Info=False;")

            Try
                conerror.Open()
            Catch ex As Exception
                RichTextBox1.AppendText(ex.Message)
                runvergleich = False
                Exit Sub
            End Try

            Try

                Dim Querychangeondb As String = "Update SETTINGS set BOOL_VAR=" & "'" & "TRUE" & "'" & " where KEY_VAR=" & "'" & "vergleichstart" & "'"

                command4errorlog = New SqlCeCommand(Querychangeondb, conerror)
                command4errorlog.ExecuteNonQuery()

            Catch ex As Exception
                RichTextBox1.AppendText(ex.Message)
            End Try


            Application.DoEvents()

            Call WriteEndStamp()

            RichTextBox1.AppendText(CStr(Now) & " Vergleich gestartet" & vbCr)


            While jobroller = 0

                Try

                    Dim Querychangeondb As String = "Select BOOL_VAR from SETTINGS where KEY_VAR=" & "'" & "bereitvergleichproof" & "'"
                    Dim tablecontent4errorlog As SqlCeDataReader

                    command4errorlog = New SqlCeCommand(Querychangeondb, conerror)
                    command4errorlog.ExecuteNonQuery()

                    tablecontent4errorlog = command4errorlog.ExecuteReader()

                    While tablecontent4errorlog.Read()

                        If Not (IsDBNull(tablecontent4errorlog("BOOL_VAR")) = True) Then
                            jobroller = tablecontent4errorlog("BOOL_VAR")
                        End If

                    End While

                    tablecontent4errorlog.Close()

                    Threading.Thread.Sleep(500)

                    RichTextBox1.AppendText("*** ")

                Catch ex As Exception
                    RichTextBox1.AppendText(ex.Message)
                End Try

                Application.DoEvents()

            End While


            RichTextBox1.AppendText("Server erwartet Synchronisierung." & vbCr)


            Try

                Dim Querychangeondb As String = "Update SETTINGS set BOOL_VAR=" & "'" & "FALSE" & "'" & " where KEY_VAR=" & "'" & "bereitvergleichproof" & "'"

                command4errorlog = New SqlCeCommand(Querychangeondb, conerror)
                command4errorlog.ExecuteNonQuery()

            Catch ex As Exception
                RichTextBox1.AppendText(ex.Message)
            End Try


            conerror.Close()


            Try
                Me.BackgroundWorker4.RunWorkerAsync()
            Catch ex As Exception

            End Try

            runvergleich = False

        End If

    End Sub

    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As EventArgs) Handles _extraMenuItem.Click
        Me.Invoke(New UiCallback(AddressOf Me.AppendLogLine), New Object() {"Aktualisierung gestartet."})
    End Sub

    Private Sub OnVerifyClick(ByVal sender As Object, ByVal e As EventArgs) Handles _repairMenuItem.Click
        VerifyDatabase()
    End Sub

    Private Sub OnOpenFolderClick(ByVal sender As Object, ByVal e As EventArgs) Handles _logMenuItem.Click

        Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

        If Not path.EndsWith("\") Then
            path = path & "\"
        End If

        Try
            ' The shell opens the "man" folder under the common application data path in the
            ' default file browser.
            Process.Start(path & "man")
        Catch ex As Exception
            MsgBox("Folder konnte nicht geöffnet werden: " & path & "man")
        End Try

    End Sub


    Private Sub OnShowSettingsClick(ByVal sender As Object, ByVal e As EventArgs) Handles _settings2MenuItem.Click
        My.Forms.Form8.Show()
    End Sub


#Region "Watch USB Port"

    Private Sub OnDriveInserted(ByVal sender As Object, ByVal e As DriveInfo) Handles SetDriveWatcher.DriveReady
        My.Forms.DriveStatusForm.labBLoc7.Visible = True
        My.Forms.DriveStatusForm.labBLoc7.Text = e.Name & " : " & e.DriveType.ToString

        My.Forms.DriveStatusForm.labBHDD7.Visible = True
        My.Forms.DriveStatusForm.labBVerfuegbar7.Visible = True


        ' Total size is shown in MB rounded to two places, e.g. 16,000,000,000 bytes gives
        ' 15258.79 MB.
        My.Forms.DriveStatusForm.labBVerfuegbar7.Text = Math.Round(e.TotalSize / 1024 / 1024, 2) & " MB"

        _usbLabel.Text = e.Name


        ' The drive labels are updated in every mode, but in portable mode the configuration is
        ' not reloaded.
        If Me._mediaLabel.Text = "PORTABLE SYLERIX MODE" Then
            Exit Sub
        End If


        Call Me.LoadEncryptedConfig()


    End Sub

    Private Sub OnDriveRemoved(ByVal sender As Object, ByVal e As DriveInfo) Handles SetDriveWatcher.DriveRemoved

    End Sub

#End Region

    Private Sub OnOpenBackupClick(ByVal sender As Object, ByVal e As EventArgs) Handles _action5Button.Click
        My.Forms.Form2.Show()
        ' The options form must be shown before the click is triggered so the button acts on a
        ' visible form.
        My.Forms.Form2.OpenBackupButton.PerformClick()
    End Sub

End Class
