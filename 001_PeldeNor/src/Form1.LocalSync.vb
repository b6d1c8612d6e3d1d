' Runs one pass of a local backup on a background worker. It copies each source listed in the
' SourceListBackup table into the destination folder set in Onlinebackup, and can first zip and
' encrypt each file in staging folders beside the program. Settings are read first from Options,
' then the moveall flag and destination from Onlinebackup. After that, each row's SourceMode
' decides whether the file is copied, its mirrored entry deleted, or that entry renamed. Copied
' rows get new Watcher and LastChangeDate values, deleted sources lose their row, and renamed ones
' have SourceMode cleared. When a source cannot be reached directly, the method trades Backup.info
' and Check.info files in the common application data folder and waits before staging from
' Backup\full.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Threading
Imports Ionic.Zip
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles DoWork, so it runs on the worker thread and changes controls only through Invoke.
    ''' The whole pass runs only when the full-backup checkbox is checked and the start button reads
    ''' "Backup beenden". In any other state the last branch only asks the worker to cancel.
    ''' </summary>
    Private Sub RunBackup3(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _localWorker.DoWork
        Dim moveAll As Boolean
        If Me.CheckBox_Full_Backup_at_Sync_End.Checked = True And Me.Button_Start_Backup.Text = "Backup beenden" Then
            ' The start button gets "//" while the pass runs. Exit paths set it back with ">>"
            ' through SetStartButtonState or ResetBackupButton, or hand over to
            ' FinishServerBackup.
            Invoke(New UiCallback(AddressOf SetStartButtonState), {"//"})
            Invoke(New UiCallback(AddressOf ResetStatusText), {String.Empty})
            ' Three connections to one database file. readConnection carries each SELECT and,
            ' during the row loop, stays held by the open reader. updateConnection carries every
            ' UPDATE and DELETE issued while that reader is open. countConnection only counts
            ' rows.
            Dim readConnection As New SqlCeConnection("Data Source = " & datenbankpfad & ";")
            Dim updateConnection As New SqlCeConnection("Data Source = " & datenbankpfad & ";")
            Dim countConnection As New SqlCeConnection("Data Source = " & datenbankpfad & ";")
            ' The staging folders Backup\repair and Backup\full are built from the program's own
            ' folder. The trailing backslash lets later code append names directly.
            Dim appDirectory As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location())
            If (Not appDirectory.EndsWith("\")) Then
                appDirectory += "\"
            End If

            Dim sourcePath As String = String.Empty
            Dim currentFile As String = String.Empty
            Dim oldPath As String = String.Empty
            Dim destinationDirectory As String = String.Empty
            Dim recordId As Long = 0
            Dim sourceMode As String = String.Empty
            Dim relativePath As String = String.Empty
            Dim oldRelativePath As String = String.Empty
            Dim versionCount As Integer = CInt(NumericUpDown1.Text)
            ' These defaults stay in force for any Options column that is NULL, or when Options
            ' has no row. While encryptFiles stays False, no FileEncryptor is created.
            Dim password As String = String.Empty
            Dim encryptFiles As Boolean = False
            Dim useMd5Mode As Boolean = False
            Dim useSha1Mode As Boolean = False
            Dim useSha256Mode As Boolean = False
            Dim useSha512Mode As Boolean = False
            Dim sourceFile As String = String.Empty
            Dim repairFile As String = String.Empty
            Dim fullFile As String = String.Empty

            Dim query As String
            Dim command As SqlCeCommand
            Dim reader As SqlCeDataReader = Nothing
            Dim updateQuery As String
            Dim updateCommand As SqlCeCommand

            ' Checked before any database work. The one-second pause comes before the button is
            ' set back to ">>".
            If _localWorker.CancellationPending Then
                Thread.Sleep(1000)
                Invoke(New UiCallback(AddressOf SetStartButtonState), {">>"})
                Exit Sub

            End If
            ' useZip is filled from the ChecksumMethod column below. normalizedPath will hold the
            ' current row's path with "//" turned into "\".
            Dim useZip As Boolean = False
            Dim normalizedPath As String = String.Empty

            Try
                readConnection.Open()
                query = "SELECT FullBackupAtEnd,FullBackupDestination,RepairBackupAtEnd,KeepAFullCopy,ComputeChecksum,ComputeChecksumOnFullCopyOnly,ChecksumMethod,KeepOldChecksumFiles FROM [Options] "
                command = New SqlCeCommand(query, readConnection)
                command.ExecuteNonQuery()
                reader = command.ExecuteReader()
                ' Each Options row overwrites the values read so far, so with several rows the
                ' last non-NULL value of each column wins. Columns map as read: FullBackupAtEnd to
                ' encryptFiles, FullBackupDestination to password, the next four to the MD5, SHA1,
                ' SHA256 and SHA512 flags, and ChecksumMethod to useZip.
                While reader.Read

                    If Not IsDBNull(reader.Item("FullBackupAtEnd")) Then
                        encryptFiles = CBool(reader.Item("FullBackupAtEnd"))
                    End If
                    If Not IsDBNull(reader.Item("FullBackupDestination")) Then
                        password = CStr(reader.Item("FullBackupDestination"))
                    End If
                    If Not IsDBNull(reader.Item("RepairBackupAtEnd")) Then
                        useMd5Mode = CBool(reader.Item("RepairBackupAtEnd"))
                    End If
                    If Not IsDBNull(reader.Item("KeepAFullCopy")) Then
                        useSha1Mode = CBool(reader.Item("KeepAFullCopy"))
                    End If
                    If Not IsDBNull(reader.Item("ComputeChecksum")) Then
                        useSha256Mode = CBool(reader.Item("ComputeChecksum"))
                    End If

                    If Not IsDBNull(reader.Item("ComputeChecksumOnFullCopyOnly")) Then
                        useSha512Mode = CBool(reader.Item("ComputeChecksumOnFullCopyOnly"))
                    End If
                    If Not IsDBNull(reader.Item("ChecksumMethod")) Then
                        useZip = CBool(reader.Item("ChecksumMethod"))
                    End If
                End While
                reader.Close()
                readConnection.Close()
            Catch ex As Exception
                ' Without its settings the sync would copy unencrypted, so it stops.
                readConnection.Close()
                Invoke(New UiCallback(AddressOf AddLogEntry), {ex.Message})
                Invoke(New UiCallback(AddressOf SetStartButtonState), {">>"})
                Exit Sub
            End Try
            ' This read of Onlinebackup sits outside any Try. A failure here leaves DoWork, and
            ' BackgroundWorker reports it through RunWorkerCompleted.
            readConnection.Open()
            ' dateFolder is the current time in the culture's text form, with ":" and "/" turned
            ' into "." and spaces into "-". A time part 14:05:09 becomes 14.05.09. The trailing
            ' backslash lets it sit between the destination and the relative path.
            Dim dateFolder As String = CStr(Now)
            dateFolder = dateFolder.Replace(":", ".")
            dateFolder = dateFolder.Replace("/", ".")
            dateFolder = dateFolder.Replace(" ", "-") & "\"
            query = "SELECT moveall FROM [Onlinebackup]"
            command = New SqlCeCommand(query, readConnection)
            command.ExecuteNonQuery()
            reader = command.ExecuteReader()
            ' The last non-NULL moveall across rows wins. With no row, moveAll stays False.
            While reader.Read
                If Not IsDBNull(reader.Item("moveall")) Then
                    moveAll = CBool(reader.Item("moveall"))
                End If
            End While

            reader.Close()
            readConnection.Close()

            ' Without moveall, every pass copies straight under the destination and overwrites
            ' earlier copies. With it, each pass copies under its own time-stamped folder. Only
            ' the copy step uses dateFolder: directory creation, deletions and renames below work
            ' on destinationDirectory directly.
            If moveAll = False Then
                dateFolder = String.Empty
            End If

            ' The repair folder is created here and again for each file row, so the staging
            ' targets exist before zipping or encryption writes into them.
            If Not Directory.Exists(appDirectory & "Backup\repair\") Then
                Directory.CreateDirectory(appDirectory & "Backup\repair\")
            End If
            If Not Directory.Exists(appDirectory & "Backup\full\") Then
                Directory.CreateDirectory(appDirectory & "Backup\full\")
            End If

            ' A failure here shows a message box but the pass goes on, with destinationDirectory
            ' still empty. With several rows, the last non-NULL destinationdir wins.
            Try
                readConnection.Open()
                query = "SELECT destinationdir FROM [Onlinebackup]"
                command = New SqlCeCommand(query, readConnection)
                command.ExecuteNonQuery()
                reader = command.ExecuteReader()
                While reader.Read
                    If Not IsDBNull(reader.Item("destinationdir")) Then
                        destinationDirectory = CStr(reader.Item("destinationdir"))
                        If Not destinationDirectory.EndsWith("\") Then
                            destinationDirectory += "\"
                        End If
                    End If


                End While
                reader.Close()
                readConnection.Close()

            Catch ex As Exception
                MsgBox("Fehler:" & ex.Message)
            End Try

            ' processedCount counts the rows started and, together with UseServer, decides after
            ' the loop whether the list is emptied. entryCount only drives the progress display.
            Dim processedCount As Integer = 0
            Dim entryCount As Integer = 0
            Try
                countConnection.Open()

                Dim countQuery As String = "SELECT count(ID) FROM [SourceListBackup]"
                Dim countCommand As New SqlCeCommand(countQuery, countConnection)
                countCommand.ExecuteNonQuery()
                ' ExecuteScalar returns the row count. The count label and progress start only for
                ' more than one row, and the same test gates the file display at the top of each
                ' row.
                entryCount = CInt(countCommand.ExecuteScalar)
                countConnection.Close()

                If entryCount > 1 Then
                    Invoke(New UiCallback(AddressOf ShowEntryCount), {entryCount.ToString})
                    Invoke(New UiCallback(AddressOf ShowProgress), {">>"})
                End If
                readConnection.Open()
                query = "SELECT ID  , Filestobackup , Watcher , SourceMode   FROM [SourceListBackup]"
                command = New SqlCeCommand(query, readConnection)
                command.ExecuteNonQuery()
                reader = command.ExecuteReader()
                ' The row variables are not reset between rows, so a NULL column keeps the value
                ' from the previous row.
                While reader.Read

                    If Not IsDBNull(reader.Item("ID")) Then
                        recordId = CLng(reader.Item("ID"))
                    End If
                    If Not IsDBNull(reader.Item("Filestobackup")) Then
                        currentFile = CStr(reader.Item("Filestobackup"))
                        sourcePath = CStr(reader.Item("Filestobackup"))
                    End If
                    If Not IsDBNull(reader.Item("Watcher")) Then
                        oldPath = CStr(reader.Item("Watcher"))
                    End If
                    If Not IsDBNull(reader.Item("SourceMode")) Then
                        sourceMode = CStr(reader.Item("SourceMode"))
                    End If
                    If entryCount > 1 Then
                        Invoke(New UiCallback(AddressOf ShowCurrentFile), {currentFile})
                    End If
                    ' Cancellation is honoured between rows. repairFile still names the staging
                    ' file from the last file row handled, and it is removed before the UI is
                    ' reset.
                    If _localWorker.CancellationPending Then
                        Thread.Sleep(1000)
                        reader.Close()
                        readConnection.Close()
                        If encryptFiles Then
                            Try
                                File.Delete(repairFile)
                            Catch ex As Exception

                            End Try
                        End If
                        Invoke(New UiCallback(AddressOf ResetBackupButton), {">>"})
                        Invoke(New UiCallback(AddressOf ShowCurrentFile), {"//"})
                        Invoke(New UiCallback(AddressOf ResetCurrentFolder), {"//"})

                        Exit Sub

                    End If


                    ' Example: a stored path "C:\a//b.txt" becomes "C:\a\b.txt". Only
                    ' normalizedPath changes; sourcePath keeps the stored text, so the UPDATE and
                    ' DELETE below still match the row.
                    normalizedPath = sourcePath

                    If sourcePath.Contains("//") Then
                        normalizedPath = sourcePath.Replace("//", "\")

                    End If

                    Try
                        ' processedCount is shown before it is raised, so the first row reports 0.
                        Invoke(New UiCallback(AddressOf ShowProgress), {processedCount.ToString})
                    Catch ex As Exception

                    End Try
                    Invoke(New UiCallback(AddressOf ShowCurrentFile), {currentFile})

                    processedCount = processedCount + 1
                    Application.DoEvents()

                    ' The German and English spellings of the file mode are both accepted. The
                    ' four mode tests are separate Ifs on distinct values, so at most one branch
                    ' runs per row.
                    If sourceMode = "Datei" Or sourceMode = "File" Then

                        sourceFile = currentFile
                        ' Only the file name is kept, so sources with the same name in different
                        ' folders use the same staging paths in turn. Unless UseServer is "Yes",
                        ' each row's staging files are deleted at the end of its iteration.
                        repairFile = appDirectory & "Backup\repair\" & Path.GetFileName(sourceFile)
                        fullFile = appDirectory & "Backup\full\" & Path.GetFileName(sourceFile)

                        If Not Directory.Exists(appDirectory & "Backup\repair\") Then
                            Directory.CreateDirectory(appDirectory & "Backup\repair\")
                        End If

                        ' When PathAccessible accepts the source, staging happens here. Otherwise
                        ' control goes to the Backup.info handshake below, which stages from
                        ' Backup\full instead.
                        If PathAccessible(sourceFile) Then
                            ' After zipping, sourceFile names the archive in Backup\full and
                            ' repairFile the working copy in Backup\repair, so the steps below
                            ' work on the archive instead of the original.
                            If useZip Then
                                ' Example: C:\Docs\a.txt is saved as <app>\Backup\full\a.txt.zip,
                                ' and repairFile becomes <app>\Backup\repair\a.txt.zip. Finally
                                ' disposes the archive even if Save throws; that exception then
                                ' ends the whole pass in the outer Catch.
                                Dim archive As New ZipFile()
                                Try
                                    archive.AddFile(sourceFile)
                                    archive.Save(fullFile & ".zip")
                                Finally
                                    DirectCast(archive, IDisposable).Dispose()
                                End Try

                                fullFile = fullFile & ".zip"
                                sourceFile = fullFile
                                repairFile = repairFile & ".zip"
                            End If
                            Application.DoEvents()
                            ' Each enabled hash flag makes its own EncryptFile call with the same
                            ' source, target, password and 4096, in MD5, SHA1, SHA256, SHA512
                            ' order. With no flag set, this branch writes nothing to repairFile.
                            If encryptFiles Then
                                Dim encryptor As New FileEncryptor
                                If useMd5Mode Then
                                    encryptor.EncryptFile(sourceFile, repairFile, password, FileEncryptor.EncryptionMode.MD5Hash, 4096)
                                End If
                                If useSha1Mode Then
                                    encryptor.EncryptFile(sourceFile, repairFile, password, FileEncryptor.EncryptionMode.SHA1Hash, 4096)
                                End If
                                If useSha256Mode Then
                                    encryptor.EncryptFile(sourceFile, repairFile, password, FileEncryptor.EncryptionMode.SHA256Hash, 4096)
                                End If
                                If useSha512Mode Then
                                    encryptor.EncryptFile(sourceFile, repairFile, password, FileEncryptor.EncryptionMode.SHA512Hash, 4096)
                                End If
                                Application.DoEvents()
                            Else
                                ' Without encryption the copy step reads repairFile directly. A
                                ' zipped archive is renamed with a "PLAIN" suffix, so a.txt.zip
                                ' becomes a.txt.zipPLAIN; an unzipped source is copied from its
                                ' original path. A failed Rename is ignored, and repairFile keeps
                                ' the .zip path set above.
                                If useZip Then
                                    Try
                                        Rename(sourceFile, sourceFile & "PLAIN")
                                        repairFile = sourceFile & "PLAIN"
                                    Catch ex As Exception

                                    End Try
                                Else
                                    repairFile = sourceFile
                                End If


                            End If
                        Else

                            ' While ReadCounter returns 1 the pass holds: one wait of 3527 ms,
                            ' then a check every 1757 ms with no time limit. The log entry is
                            ' written once.
                            If ReadCounter() = 1 Then
                                Invoke(New UiCallback(AddressOf AddLogEntry), {"The backup process has been disturbed until the action is finished - Performing Action"})

                                Thread.Sleep(3527)
                                While ReadCounter() = 1
                                    Thread.Sleep(1757)
                                End While

                            End If

                            ' LogToDatabase("//") and LogToDatabase(">>") bracket the handshake,
                            ' and the status label is blue while it runs.
                            LogToDatabase("//")
                            Invoke(New MethodInvoker(Sub() Label_Status.ForeColor = Color.Blue))
                            ' The handshake runs only if sourceFile exists as a file. Backup.info
                            ' is overwritten with two lines, sourceFile then fullFile, and the
                            ' loop below then blocks until Check.info reports "/stop/".
                            If File.Exists(sourceFile) Then
                                Dim dataDirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                                If (Not dataDirectory.EndsWith("\")) Then
                                    dataDirectory += "\"
                                End If
                                Dim infoFile As String = dataDirectory & "Backup.info"
                                Dim writer As StreamWriter
                                writer = New StreamWriter(infoFile, False)
                                writer.WriteLine(sourceFile)
                                writer.WriteLine(fullFile)
                                writer.Close()
                                infoFile = dataDirectory & "Check.info"
                                Dim checkState As String = String.Empty

                                Try
                                    ' checkState starts empty, so Check.info is read at least
                                    ' once. The loop polls every 5 seconds with no time limit and
                                    ' compares only the text before the first "#". A missing or
                                    ' unreadable Check.info counts as not stopped yet.
                                    While checkState <> "/stop/"
                                        Dim checkReader As StreamReader
                                        Try
                                            checkReader = New StreamReader(infoFile)
                                            Dim checkText As String = checkReader.ReadToEnd
                                            Dim checkParts() As String = Split(checkText, "#")
                                            checkState = checkParts(0)
                                            checkReader.Close()
                                        Catch
                                        End Try
                                        Application.DoEvents()
                                        Thread.Sleep(5000)
                                    End While
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try

                                Application.DoEvents()
                                ' Check.info is reset to "/clean/" for the next file row. Left at
                                ' "/stop/", the next handshake's first read would end its wait at
                                ' once.
                                writer = New StreamWriter(infoFile, False)
                                writer.WriteLine("/clean/")
                                writer.Close()

                            End If

                            Invoke(New MethodInvoker(Sub() Label_Status.ForeColor = Color.Black))
                            LogToDatabase(">>")
                            Application.DoEvents()

                            ' This zip takes the file already in Backup\full, stores it under the
                            ' entry name currentFile and saves it as fullFile plus ".zip"; the
                            ' unzipped fullFile is then deleted. Example: <app>\Backup\full\a.txt
                            ' becomes a.txt.zip there, and repairFile gains ".zip" as well.
                            If useZip Then
                                Dim fullArchive As New ZipFile()
                                Try
                                    fullArchive.AddFile(fullFile).FileName = currentFile
                                    fullArchive.Save(fullFile & ".zip")
                                Finally
                                    DirectCast(fullArchive, IDisposable).Dispose()
                                End Try

                                Try
                                    File.Delete(fullFile)
                                Catch ex As Exception

                                End Try
                                repairFile = repairFile & ".zip"
                                fullFile = fullFile & ".zip"
                                Application.DoEvents()
                            End If

                            ' Encryption here reads fullFile, not sourceFile. Without encryption,
                            ' repairFile points at fullFile, so the copy step takes the file from
                            ' Backup\full directly.
                            If encryptFiles Then
                                Dim fullEncryptor As New FileEncryptor

                                If useMd5Mode Then
                                    fullEncryptor.EncryptFile(fullFile, repairFile, password, FileEncryptor.EncryptionMode.MD5Hash, 4096)
                                End If
                                If useSha1Mode Then
                                    fullEncryptor.EncryptFile(fullFile, repairFile, password, FileEncryptor.EncryptionMode.SHA1Hash, 4096)
                                End If
                                If useSha256Mode Then
                                    fullEncryptor.EncryptFile(fullFile, repairFile, password, FileEncryptor.EncryptionMode.SHA256Hash, 4096)
                                End If
                                If useSha512Mode Then
                                    fullEncryptor.EncryptFile(fullFile, repairFile, password, FileEncryptor.EncryptionMode.SHA512Hash, 4096)
                                End If

                                Application.DoEvents()

                            Else
                                repairFile = fullFile

                            End If
                        End If
                        Try
                            ' Remove(0, 3) drops a drive prefix such as "C:\", so C:\Docs\a.txt is
                            ' copied to destination & dateFolder & "Docs\a.txt". A path shorter
                            ' than three characters throws and is logged by the outer Catch.
                            relativePath = currentFile.Remove(0, 3)

                            Try
                                relativePath = currentFile.Remove(0, 3)
                                Application.DoEvents()

                                ' FileExists on the original path decides the kind of row. A file
                                ' is copied from repairFile, overwriting any existing copy.
                                ' Anything else is treated as a folder and created under the
                                ' destination without dateFolder, with errors ignored.
                                If My.Computer.FileSystem.FileExists(currentFile) Then
                                    Try

                                        My.Computer.FileSystem.CopyFile(repairFile, destinationDirectory & dateFolder & relativePath, True)

                                        Invoke(New UiCallback(AddressOf AddLogEntry), {"File " & currentFile & " was succesully copied"})

                                    Catch ex As Exception

                                        Invoke(New UiCallback(AddressOf AddLogEntry), {"Error at copy the file " & ex.Message})
                                    End Try
                                Else
                                    Try
                                        My.Computer.FileSystem.CreateDirectory(destinationDirectory & relativePath)

                                    Catch ex As Exception

                                    End Try
                                End If

                            Catch ex As Exception

                            End Try
                            Application.DoEvents()

                            ' Open sits outside the inner Try, so a failure is logged by the Catch
                            ' below. The first UPDATE stamps Watcher with the stored path on every
                            ' row listing it. The second sets Watcher to the normalized path and
                            ' LastChangeDate to the file's last write time, as text, for this ID
                            ' only. The Directory branch later reads Watcher as the old path.
                            updateConnection.Open()
                            Try
                                updateQuery = "UPDATE [SourceListBackup] SET [Watcher] = [Filestobackup] WHERE [Filestobackup] = @File"
                                updateCommand = New SqlCeCommand(updateQuery, updateConnection)
                                updateCommand.Parameters.AddWithValue("@File", sourcePath)
                                updateCommand.ExecuteNonQuery()

                                Try
                                    updateQuery = "UPDATE [SourceListBackup] SET [Watcher] = @Watcher , [LastChangeDate] = @LastChange WHERE [ID] = @ID"
                                    updateCommand = New SqlCeCommand(updateQuery, updateConnection)
                                    updateCommand.Parameters.AddWithValue("@Watcher", normalizedPath)
                                    updateCommand.Parameters.AddWithValue("@ID", recordId)
                                    updateCommand.Parameters.AddWithValue("@LastChange", CStr(File.GetLastWriteTime(normalizedPath)))
                                    updateCommand.ExecuteNonQuery()

                                Catch ex As Exception
                                    MsgBox("Error at check Backup List Datei list:" & ex.Message)
                                End Try
                                updateConnection.Close()


                            Catch ex As Exception
                                Invoke(New UiCallback(AddressOf AddLogEntry), {"Error at update the file list :" & ex.Message})

                            End Try
                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AddLogEntry), {"Error at copy the file " & ex.Message})

                        End Try
                    End If


                    ' Deleted rows remove the mirrored entry: C:\Docs\old.txt maps to destination
                    ' & "Docs\old.txt". A file there is deleted; otherwise a folder there is
                    ' deleted with all its contents. Folder errors are ignored, and file errors
                    ' are logged only when moveall is off.
                    If sourceMode = "Deleted" Then

                        Try

                            relativePath = currentFile.Remove(0, 3)
                            Invoke(New UiCallback(AddressOf ShowCurrentFile), {destinationDirectory & relativePath})

                            Application.DoEvents()

                            If My.Computer.FileSystem.FileExists(destinationDirectory & relativePath) Then
                                Try

                                    My.Computer.FileSystem.DeleteFile(destinationDirectory & relativePath)
                                    Invoke(New UiCallback(AddressOf AddLogEntry), {"File was succesully deleted: " & sourcePath})

                                Catch ex As Exception
                                    If moveAll = False Then

                                        Invoke(New UiCallback(AddressOf AddLogEntry), {"Error at delted File: " & ex.Message})
                                    End If
                                End Try
                            Else

                                Try
                                    My.Computer.FileSystem.DeleteDirectory(destinationDirectory & relativePath, DeleteDirectoryOption.DeleteAllContents)

                                Catch ex As Exception

                                End Try
                            End If

                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AddLogEntry), {destinationDirectory & relativePath & " : " & ex.Message})

                        End Try



                        ' The row is removed whatever the file outcome. It matches by stored path,
                        ' so every row listing that path goes. A failure shows a message box and
                        ' adds a log entry.
                        Try

                            updateConnection.Open()
                            updateQuery = "DELETE FROM [SourceListBackup] WHERE Filestobackup = @File"
                            updateCommand = New SqlCeCommand(updateQuery, updateConnection)
                            updateCommand.Parameters.AddWithValue("@File", sourcePath)
                            updateCommand.ExecuteNonQuery()
                            updateConnection.Close()

                        Catch ex As Exception
                            MsgBox("Errot at deleting form DB :" & ex.Message)
                            Invoke(New UiCallback(AddressOf AddLogEntry), {ex.Message})
                        End Try

                    End If


                    ' Directory rows rename the mirrored entry found at the Watcher path. Only the
                    ' new file name of currentFile is kept, because RenameFile and RenameDirectory
                    ' take a bare name. Example: Watcher C:\Docs\old.txt and Filestobackup
                    ' C:\Docs\new.txt rename destination & "Docs\old.txt" to new.txt.
                    If sourceMode = "Directory" Then
                        Try

                            oldRelativePath = oldPath.Remove(0, 3)
                            relativePath = currentFile.Remove(0, 3)
                            relativePath = Path.GetFileName(relativePath)
                            Application.DoEvents()

                            ' A file at the old destination path is renamed as a file, and
                            ' anything else as a folder. Errors are logged only when moveall is
                            ' off.
                            If My.Computer.FileSystem.FileExists(destinationDirectory & oldRelativePath) Then

                                Try
                                    My.Computer.FileSystem.RenameFile(destinationDirectory & oldRelativePath, relativePath)

                                Catch ex As Exception
                                    If moveAll = False Then
                                        Invoke(New UiCallback(AddressOf AddLogEntry), {"Error at renaming File : " & ex.Message})
                                    End If
                                End Try

                            Else

                                Try
                                    My.Computer.FileSystem.RenameDirectory(destinationDirectory & oldRelativePath, relativePath)
                                Catch ex As Exception
                                    If moveAll = False Then
                                        Invoke(New UiCallback(AddressOf AddLogEntry), {"Error at renaming a Foulder: " & ex.Message})
                                    End If
                                End Try
                            End If


                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AddLogEntry), {"Error at renaming : " & ex.Message})
                        End Try

                        Try
                            Application.DoEvents()
                            Try
                                updateConnection.Open()
                                ' Clearing SourceMode leaves the row matching none of the four
                                ' modes, so later passes skip it until its mode is set again.
                                ' recordId is a Long, so the text joined into the query is digits
                                ' only.
                                updateQuery = "UPDATE [SourceListBackup] SET [SourceMode] = '' WHERE [ID] = " & CStr(recordId) & ""
                                updateCommand = New SqlCeCommand(updateQuery, updateConnection)
                                updateCommand.ExecuteNonQuery()
                                updateConnection.Close()

                            Catch ex As Exception
                                Invoke(New UiCallback(AddressOf AddLogEntry), {ex.Message})
                            End Try


                        Catch ex As Exception
                            Invoke(New UiCallback(AddressOf AddLogEntry), {"Error: " & ex.Message})

                        End Try
                    End If

                    ' With "Yes" the staging files are left in place here; the list is cleared
                    ' after the loop.
                    If UseServer.Text <> "Yes" Then

                        ' The staging area is cleaned after each row. File.Delete does not throw
                        ' for a missing file, so names never created or already gone cost nothing.
                        ' repairFile is deleted only when encryption or zipping made it a staging
                        ' file; otherwise it can name the original source or fullFile.
                        Invoke(New UiCallback(AddressOf ShowCurrentFile), {"//"})

                        If encryptFiles Then
                            Try
                                File.Delete(repairFile)

                            Catch ex As Exception

                            End Try
                        End If
                        Try
                            File.Delete(fullFile)
                        Catch ex As Exception

                        End Try

                        If useZip Then
                            Try
                                File.Delete(repairFile)

                            Catch ex As Exception

                            End Try
                        End If
                    End If

                End While
                reader.Close()
                readConnection.Close()

                ' With "Yes", every row of SourceListBackup is deleted once all rows are handled
                ' and the method returns through FinishServerBackup instead of the reset at the end.
                If UseServer.Text = "Yes" And processedCount > 0 Then
                    ' This step runs only if at least one row was started. With an empty list,
                    ' server mode also ends through the normal reset below.
                    Try
                        updateConnection.Open()
                        updateQuery = "Delete FROM SourceListBackup"
                        updateCommand = New SqlCeCommand(updateQuery, updateConnection)
                        updateCommand.ExecuteNonQuery()
                        updateConnection.Close()

                    Catch ex As Exception
                        Invoke(New UiCallback(AddressOf AddLogEntry), {ex.Message})
                    End Try
                    Invoke(New UiCallback(AddressOf FinishServerBackup), {"//"})
                    Exit Sub
                End If

                ' Cancellation raised during the last row is handled here, after the loop. That
                ' row's staging files are removed before the button and file label are reset.
                If _localWorker.CancellationPending Then
                    Thread.Sleep(1000)
                    reader.Close()
                    readConnection.Close()
                    If encryptFiles Then
                        Try
                            File.Delete(repairFile)

                        Catch ex As Exception

                        End Try
                    End If
                    Try
                        File.Delete(fullFile)
                    Catch ex As Exception

                    End Try

                    If useZip Then
                        Try
                            File.Delete(repairFile)

                        Catch ex As Exception

                        End Try
                    End If
                    Invoke(New UiCallback(AddressOf SetStartButtonState), {">>"})
                    Invoke(New UiCallback(AddressOf ShowCurrentFile), {"//"})


                    Exit Sub
                End If
            Catch ex As Exception
                ' Any exception not caught inside a branch, such as a failed zip save or an
                ' encryption call, ends the whole pass here with a message box. Execution then
                ' continues to the button reset below.
                reader.Close()
                readConnection.Close()
                MsgBox("Error at backup: " & ex.Message & ".")
            End Try

            ' Normal end of the pass, also reached after the outer Catch: the button goes back to
            ' ">>" and the status text is cleared.
            Try
                Invoke(New UiCallback(AddressOf SetStartButtonState), {">>"})


            Catch ex As Exception

            End Try
            Invoke(New UiCallback(AddressOf ClearStatusText), {String.Empty})
        Else
            ' This branch only requests cancellation. CancelAsync throws InvalidOperationException
            ' if the worker does not support cancellation; otherwise the method returns without
            ' doing any work.
            Me._localWorker.CancelAsync()
            If _localWorker.CancellationPending Then
                Exit Sub

            End If
        End If
    End Sub

End Class
