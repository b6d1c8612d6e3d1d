' Copies every file from the folders listed in _backup3ListBox into a tree under the path in
' _usbLabel, and can zip and encrypt each file on the way. BackupSelectedFolders is the DoWork
' handler of _backup3Worker. It first sums file counts for the progress bar, then maps each source
' folder to a destination and passes it to CopyFolder3. CopyFolder3 reads its options from the
' database row that matches _scheduleTitleLabel, stages each file in temp folders beside the
' executable, copies the staged result, deletes the temp files and then calls itself for
' subfolders. All UI updates go through Me.Invoke because the work runs on the worker thread.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Net.Sockets
Imports ProgressControls
Imports Ionic.Zip
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Copies the files directly in sSrcPath to sDestPath. When bSubFolder is True it then calls
    ''' itself once for each subfolder, with a destination subfolder of the same name. Options are
    ''' read from the database again on every call, recursive calls included. When bOverWrite is
    ''' False, a file is copied only if no destination file with its plain name exists.
    ''' </summary>
    Sub CopyFolder3(ByVal sSrcPath As String, ByVal sDestPath As String, Optional ByVal bSubFolder As Boolean = True, Optional ByVal bOverWrite As Boolean = True)
        ' The connection string is built around datenbankpfad. The connection is opened below and
        ' closed on every path out of the two settings reads.
        Dim sngleconn As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956376))
        Dim password As String = String.Empty
        Dim useCrypt As Boolean = False
        Dim useAes As Boolean = False
        Dim useZipProtected As Boolean = False
        Dim useSha As Boolean = False
        Dim zipFiles As Boolean = False
        Dim syncMode As Boolean = False
        Dim dst As String
        Dim filename As String
        Dim newFileEx As String
        Dim mycmd As SqlCeCommand
        Dim reader As SqlCeDataReader
        Dim encryptFiles As Boolean = False


        '######################################
        '            Get Settings
        '######################################

        Dim aFolder As String = Path.GetDirectoryName _
                (System.Reflection.Assembly.GetExecutingAssembly.Location)
        ' aFolder is made to end with this resolved string, so that subfolder names resolved later
        ' can be joined straight onto it.
        If Not aFolder.EndsWith(StringResolver.ResolveString(-896954364)) Then
            aFolder = aFolder & StringResolver.ResolveString(-896954364)
        End If
        Dim copieddestfolder As String = aFolder & StringResolver.ResolveString(-896957049)


        sngleconn.Open()

            Try
                '####################
                '   Backup-ID holen
                '####################
                Dim backuptable As String = String.Empty
                ' Single quotes in the title are doubled so the title stays inside the query's
                ' string literal. The second Try block runs the same query text again to read the
                ' options.
                backuptable = StringResolver.ResolveString(-896964986) & _scheduleTitleLabel.Text.Replace("'", "''") & StringResolver.ResolveString(-896956961)
                mycmd = New SqlCeCommand(backuptable, sngleconn)
                mycmd.ExecuteNonQuery()
                reader = mycmd.ExecuteReader()
                Dim backupindex As String = String.Empty
                ' If several rows match, the last row read sets backupindex. A DBNull column
                ' leaves backupindex as it was.
                While reader.Read()
                    If Not IsDBNull(reader(StringResolver.ResolveString(-896931852))) Then
                        backupindex = reader(StringResolver.ResolveString(-896931852))
                    End If
                End While
                reader.Close()
                ' If no row matches, or the column is always null, the call ends here before any
                ' file is touched. The subfolder recursion and the final UI reset are then skipped
                ' as well.
                If backupindex = String.Empty Then
                    Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896964946))
                    sngleconn.Close()
                    Exit Sub
                End If
            Catch afs As exception
                ' An exception here is only shown, and the method goes on to read the settings.
                MsgBox(afs.Message)
            End Try


            Try 
                '####################
                '   EInstellungen holen
                '####################
                Dim backuptable As string = StringResolver.ResolveString(-896964986) & _scheduleTitleLabel.Text.Replace("'", "''") & StringResolver.ResolveString(-896956961)
                mycmd = New SqlCeCommand(backuptable, sngleconn)
                mycmd.ExecuteNonQuery()
                reader = mycmd.ExecuteReader()
                ' Each option keeps its default of False (or an empty password) when its column is
                ' DBNull. If several rows match, the last row decides.
                While reader.Read()
                    If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                        password = reader(StringResolver.ResolveString(-896927987))
                    End If
                    If Not IsDBNull(reader(StringResolver.ResolveString(-896927950))) Then
                        useCrypt = reader(StringResolver.ResolveString(-896927950))
                    End If

                    If Not IsDBNull(reader(StringResolver.ResolveString(-896927964))) Then
                        useAes = reader(StringResolver.ResolveString(-896927964))
                    End If

                    If Not IsDBNull(reader(StringResolver.ResolveString(-896928537))) Then
                        useZipProtected = reader(StringResolver.ResolveString(-896928537))
                    End If

                    If Not IsDBNull(reader(StringResolver.ResolveString(-896927954))) Then
                        useSha = reader(StringResolver.ResolveString(-896927954))
                    End If
                    If Not IsDBNull(reader(StringResolver.ResolveString(-896927920))) Then
                        zipFiles = reader(StringResolver.ResolveString(-896927920))
                    End If
                    If Not IsDBNull(reader(StringResolver.ResolveString(-896928536))) Then
                        syncMode = reader(StringResolver.ResolveString(-896928536))
                    End If

                End While

                reader.Close()
                sngleconn.Close()

            Catch afe As exception
                MsgBox(afe.Message)
            Finally
                ' The Finally closes the reader and the connection on both paths. A failure part
                ' way through leaves the options that were not yet read at their defaults.
                If reader IsNot Nothing Then reader.Close()
                sngleconn.Close()
            End Try

        ' The sync-mode label is set once per call, so it is set again for every subfolder level.
        If syncMode Then
            Me.Invoke(New UiCallback(AddressOf ShowSyncMode), StringResolver.ResolveString(-896965091))
        Else
            Me.Invoke(New UiCallback(AddressOf ShowSyncMode), StringResolver.ResolveString(-896965071))
        End If

        '################### Settings holen


        If useCrypt Then
            ' encryptFiles is True when any of the four EncryptFile modes is on. It decides
            ' whether destfile is an encrypted temp file, and whether it is deleted at the end of
            ' each file.
            encryptFiles = True
        End If

        If useAes Then
            encryptFiles = True
        End If

        If useZipProtected Then
            encryptFiles = True
        End If

        If useSha Then
            encryptFiles = True
        End If

        ' This is the staging folder for destfile. It is created here and again inside the loop in
        ' case it has been removed meanwhile.
        If Not System.IO.Directory.Exists(aFolder & StringResolver.ResolveString(-896957553)) Then
            System.IO.Directory.CreateDirectory(aFolder & StringResolver.ResolveString(-896957553))
        End If

        dst = String.Empty
        Dim delverschl As String = String.Empty
        Dim delzip As String = String.Empty
        ' aFolder is computed again in the same way as above, so it again ends with the resolved
        ' string.
        aFolder = Path.GetDirectoryName _
                (System.Reflection.Assembly.GetExecutingAssembly.Location)
        If Not aFolder.EndsWith(StringResolver.ResolveString(-896954364)) Then
            aFolder = aFolder & StringResolver.ResolveString(-896954364)
        End If
        ' Ensure destination path is valid
        If Not Directory.Exists(sDestPath) Then
            Directory.CreateDirectory(sDestPath)
        End If

        ' Only files directly in sSrcPath are listed. Subfolders are handled by the recursion
        ' after the loop.
        Dim filepaths As String() = Directory.GetFiles(sSrcPath)
        Dim newpath As String = String.Empty
        Dim destfile As String = String.Empty
        Dim destfilezip As String = String.Empty

        For y As Integer = 0 To filepaths.Length - 1


            System.Windows.Forms.Application.DoEvents()
            ' filename is the text after the last occurrence of the string that ends aFolder. It
            ' names the file at the destination.
            filename = filepaths(y).Substring(filepaths(y).LastIndexOf(StringResolver.ResolveString(-896954364)) + 1)
            Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), filepaths(y))
            newpath = filepaths(y)

            ' destfile and destfilezip are staging paths in two temp folders under aFolder, both
            ' named after the source file. Files with the same name in different source folders
            ' therefore reuse the same staging paths one after another.
            destfile = aFolder & StringResolver.ResolveString(-896957553) & Path.GetFileName(newpath)
            destfilezip = aFolder & StringResolver.ResolveString(-896957533) & Path.GetFileName(newpath)

            If Not System.IO.Directory.Exists(aFolder & StringResolver.ResolveString(-896957553)) Then
                System.IO.Directory.CreateDirectory(aFolder & StringResolver.ResolveString(-896957553))
            End If
            If Not System.IO.Directory.Exists(aFolder & StringResolver.ResolveString(-896957533)) Then
                System.IO.Directory.CreateDirectory(aFolder & StringResolver.ResolveString(-896957533))
            End If

            ' Exit Sub leaves only this recursion level. The caller's loop sees
            ' CancellationPending at its next check and exits too. The progress reset at the end
            ' of this method is skipped.
            If _backup3Worker.CancellationPending Then
                Me.Invoke(New UiCallback(AddressOf SetBackupState), StringResolver.ResolveString(-896964309))
                Me.Invoke(New UiCallback(AddressOf SetButtonState), StringResolver.ResolveString(-896964309))
                Exit Sub
            End If

            '################# Check File lock
            If PathAccessible(newpath) Then
                '################### Zip wenn checked
                Try
                ' The source is zipped to destfile plus the resolved extension, and newpath then
                ' points to the zip, so encryption reads the zip. If Save throws, newpath stays on
                ' the source file and only a status is shown.
                If zipFiles Then
                    Using zip As New ZipFile
                        zip.AddFile(newpath)
                        zip.Save(destfile & StringResolver.ResolveString(-896957476))
                    End Using
                    newpath = destfile & StringResolver.ResolveString(-896957476)
                End If
                Catch ew As exception
                    Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896957503) & ew.Message)
                End Try
                '###################### configstuff

                If encryptFiles Then
                        ' Each enabled mode calls EncryptFile from newpath into destfile with the
                        ' same password and the argument 4096, in the order Crypt, Aes,
                        ' ZipProtected, Sha.
                        Dim AESC As New FileEncryptor()
                 
                    If useCrypt Then
                            AESC.EncryptFile(newpath, destfile, password, FileEncryptor.EncryptionMode.Crypt, 4096)
                    End If
                    '##################
                    If useAes Then
                            AESC.EncryptFile(newpath, destfile, password, FileEncryptor.EncryptionMode.Aes, 4096)
                    End If
                    If useZipProtected Then
                            AESC.EncryptFile(newpath, destfile, password, FileEncryptor.EncryptionMode.ZipProtected, 4096)
                    End If
                    If useSha Then
                            AESC.EncryptFile(newpath, destfile, password, FileEncryptor.EncryptionMode.Sha, 4096)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Else
                    ' Without encryption, destfile points to the source file or its zip. That is
                    ' why the delete at the end is guarded by encryptFiles.
                    destfile = newpath
                End If
            Else
                ' This branch handles a file that PathAccessible rejects. While ReadCounter
                ' returns 1 it waits, polling every 327 ms, then exchanges paths and a status with
                ' another party through two files in CommonApplicationData.
                If ReadCounter() = 1 Then
                    Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896957452))
                    While ReadCounter() = 1
                        System.Threading.Thread.Sleep(327)
                    End While
                End If
                LogToDatabase(StringResolver.ResolveString(-896936294))
                Me.Invoke(New MethodInvoker(Sub() StatusLabel.ForeColor = Color.Blue))

                '################## Create Delete Entrys
                Dim datapath As String
                datapath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                If Not datapath.EndsWith(StringResolver.ResolveString(-896954364)) Then
                    datapath = datapath & StringResolver.ResolveString(-896954364)
                End If
                Dim delstrings As String = datapath & StringResolver.ResolveString(-896957672)
                ' The request file is overwritten with two lines: the locked file's path and
                ' destfilezip. The later steps read destfilezip as the copy of the locked file.
                Dim delfile As New System.IO.StreamWriter(delstrings, False)
                delfile.WriteLine(newpath)
                delfile.WriteLine(destfilezip)
                delfile.Close()
                System.Windows.Forms.Application.DoEvents()

                delstrings = datapath & StringResolver.ResolveString(-896957685)
                Dim sr As StreamReader
                Dim allinonestring As String
                Dim Teile() As String
                Dim deliner As String = String.Empty

                Try
                    ' This polls the status file every 5 seconds until its first field matches.
                    ' There is no timeout. An exception ends the wait with a message box, and the
                    ' file is skipped after that.
                    While deliner <> StringResolver.ResolveString(-896957660)
                        sr = New StreamReader(delstrings)
                        allinonestring = sr.ReadToEnd
                        Teile = Split(allinonestring, StringResolver.ResolveString(-896954200))
                        deliner = Teile(0)
                        sr.Close()
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(5000)
                    End While

                Catch exs As Exception
                    MsgBox(StringResolver.ResolveString(-896936294) & exs.Message)
                End Try


                System.Windows.Forms.Application.DoEvents()
                ' Create a stream writer
                delfile = New StreamWriter(delstrings, False)
                ' After every wait the status file is overwritten with another resolved value,
                ' whether or not the wait succeeded, so each locked file starts from that value.
                delfile.WriteLine(StringResolver.ResolveString(-896957649))
                delfile.Close()
                ' deliner can still differ only when the wait ended by exception. In that case
                ' destfilezip is removed, and the copy and progress steps for this file are
                ' skipped.
                If deliner <> StringResolver.ResolveString(-896957660) Then
                    Try
                        File.Delete(destfilezip)
                    Catch ed As Exception
                    End Try
                    Continue For
                End If


                '################ Check File lock


                Me.Invoke(New MethodInvoker(Sub() StatusLabel.ForeColor = Color.Black))
                LogToDatabase(StringResolver.ResolveString(-896950122))
                System.Windows.Forms.Application.DoEvents()


                Try
                If zipFiles Then
                    Using zip As New ZipFile
                        ' The zip entry is named after the full source path, not the staging name.
                        ' dst keeps the staged copy so it can be deleted at the end, and
                        ' destfilezip is then pointed at the new zip.
                        zip.AddFile(destfilezip).FileName = filepaths(y).ToString
                        zip.Save(destfile & StringResolver.ResolveString(-896957476))
                    End Using
                    dst = destfilezip
                    destfilezip = destfile & StringResolver.ResolveString(-896957476)
                End If
                Catch e As exception
                    Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896957609) & e.Message)
                End Try


                ' The input here is destfilezip, which is the zip when zipping succeeded and the
                ' staged copy otherwise.
                If encryptFiles Then
                        Dim AESC As New FileEncryptor()

                    If useCrypt Then
                            AESC.EncryptFile(destfilezip, destfile, password, FileEncryptor.EncryptionMode.Crypt, 4096)
                    End If
                    '##################
                    If useAes Then
                            AESC.EncryptFile(destfilezip, destfile, password, FileEncryptor.EncryptionMode.Aes, 4096)
                    End If
                    If useZipProtected Then
                            AESC.EncryptFile(destfilezip, destfile, password, FileEncryptor.EncryptionMode.ZipProtected, 4096)
                    End If
                    If useSha Then
                            AESC.EncryptFile(destfilezip, destfile, password, FileEncryptor.EncryptionMode.Sha, 4096)
                    End If

                    System.Windows.Forms.Application.DoEvents()
                Else
                    destfile = destfilezip
                End If

            End If

            ' With zipping on, the destination name gets the resolved extension. For example, a
            ' source "a.txt" is written as "a.txt" followed by that extension.
            newFileEx = String.Empty
            If zipFiles Then
                newFileEx = StringResolver.ResolveString(-896957476)
            End If
            ' The existence check looks for filename without newFileEx.
            If bOverWrite = True Or Not File.Exists(sDestPath & StringResolver.ResolveString(-896954364) & filename) Then
                Me.Invoke(New UiCallback(AddressOf ShowCopyAction), StringResolver.ResolveString(-896957605) & filepaths(y))
                System.Windows.Forms.Application.DoEvents()


                If syncMode Then      'True = Don't copy when file date is same False=Copy
                    ' Sync mode compares the source with the destination file named without
                    ' newFileEx. If that file is missing, the Else branch copies without any
                    ' comparison.
                    If My.Computer.FileSystem.GetFileInfo(sDestPath & StringResolver.ResolveString(-896954364) & filename).Exists Then
                        ' An existing destination file is replaced when its length or its
                        ' creation time differs from the source. Only if both match, the
                        ' copy is skipped.
                        If Not My.Computer.FileSystem.GetFileInfo(filepaths(y)).Length = My.Computer.FileSystem.GetFileInfo(sDestPath & StringResolver.ResolveString(-896954364) & filename).Length Or Not My.Computer.FileSystem.GetFileInfo(filepaths(y)).CreationTimeUtc = My.Computer.FileSystem.GetFileInfo(sDestPath & StringResolver.ResolveString(-896954364) & filename).CreationTimeUtc Then
                            Try
                                ' File.Copy overwrites, so a changed file simply replaces the old
                                ' one. A failure is shown as a status, and the loop goes on to the
                                ' next file.
                                File.Copy(destfile, sDestPath & StringResolver.ResolveString(-896954364) & filename & newFileEx, True)
                                                Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896957623) & filepaths(y) & StringResolver.ResolveString(-896957569) & sDestPath & StringResolver.ResolveString(-896954364) & filename & newFileEx)
                            Catch er As exception
                                    Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896957623) & er.Message & StringResolver.ResolveString(-896957886))
                            End Try
                            System.Windows.Forms.Application.DoEvents()
                        End If

                    Else
                        Try
                            Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896957623) & filepaths(y) & StringResolver.ResolveString(-896957569) & sDestPath & StringResolver.ResolveString(-896954364) & filename & newFileEx)
                            ' The copy reads destfile, which by now is the encrypted temp file,
                            ' the zip, or the source itself.
                            File.Copy(destfile, sDestPath & StringResolver.ResolveString(-896954364) & filename & newFileEx, True)
                        Catch E As exception
                            Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896936318) & E.Message & StringResolver.ResolveString(-896957886))
                        End Try
                    End If
                Else
                    Try
                    System.Windows.Forms.Application.DoEvents()
                        Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896957623) & filepaths(y) & StringResolver.ResolveString(-896957569) & sDestPath & StringResolver.ResolveString(-896954364) & filename & newFileEx)
                        File.Copy(destfile, sDestPath & StringResolver.ResolveString(-896954364) & filename & newFileEx, True)
                    Catch E As exception
                            Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896957623) & E.Message & StringResolver.ResolveString(-896957886))
                    End Try
                End If
                Try
                        ' The bar moves up by one for each file that reaches the copy block, even
                        ' when the copy failed or sync mode skipped it. Files held back by
                        ' bOverWrite or by a failed locked-file wait do not move it.
                        Me.Invoke(New UiCallback(AddressOf SetProgressValue), (BackupProgressBar.Value + 1).ToString)
                    Catch s As exception
                        MsgBox(s.Message)
                    End Try
                    System.Windows.Forms.Application.DoEvents()

            End If
            '############### delete tempfile
            If encryptFiles Then                                 '##### Wenn checked
                Try
                    File.Delete(destfile)                              'Delete temp verschl file
                Catch exc As exception
                End Try
            End If

            Try
                ' Deleting destfilezip removes the staged copy or the per-file zip. Any error from
                ' the delete is ignored.
                File.Delete(destfilezip)                             'Delete individual zipfile
            Catch ex As exception
            End Try

            Try
            If zipFiles Then
                    ' dst is set only in the locked-file branch and is not cleared for each file,
                    ' so it may still hold a path from an earlier file.
                    File.Delete(dst)                                   'Delete temp copy
            End If
            Catch es As exception
            End Try

            Try
                ' newpath differs from the source only after the first zip step succeeded, so this
                ' delete never targets the source file.
                If zipFiles AndAlso newpath <> filepaths(y) Then File.Delete(newpath) 'Delete temp zip
            Catch ez As exception
            End Try


        Next

        If bSubFolder Then


            ' These are the subfolders of the source. Each one is handled by a recursive call with
            ' its own settings read and its own file loop.
            Dim destinationFolders As String() = Directory.GetDirectories(sSrcPath)
            For y As Integer = 0 To destinationFolders.Length - 1
                ' A subfolder whose path equals sDestPath exactly is skipped, so a destination
                ' nested inside the source is not copied into itself.
                If destinationFolders(y) <> sDestPath Then
                    System.Windows.Forms.Application.DoEvents()

                    ' newpatha is the last path part, taken after the same resolved string. It
                    ' becomes the subfolder name under sDestPath.
                    Dim newpatha As String = destinationFolders(y).Substring(destinationFolders(y).LastIndexOf(StringResolver.ResolveString(-896954364)) + 1)

                    If _backup3Worker.CancellationPending Then
                        Me.Invoke(New UiCallback(AddressOf SetBackupState), StringResolver.ResolveString(-896964309))
                        Me.Invoke(New UiCallback(AddressOf SetButtonState), StringResolver.ResolveString(-896964309))
                        Exit Sub
                    End If

                    ' The recursive call always passes True for bSubFolder, so the whole tree
                    ' below the source is walked whatever the top call asked for.
                    CopyFolder3(destinationFolders(y), sDestPath & StringResolver.ResolveString(-896954364) & newpatha, True, bOverWrite)
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        End If


                ' This reset runs at the end of every level of the recursion, not only at the top.
                Me.Invoke(New UiCallback(AddressOf SetProgressValue), StringResolver.ResolveString(-896950122))
                Me.Invoke(New UiCallback(AddressOf ShowCurrentFile), String.Empty)
                Me.Invoke(New UiCallback(AddressOf ShowSyncMode), String.Empty)
                System.Windows.Forms.Application.DoEvents()


    End Sub


    ''' <summary>
    ''' This runs on _backup3Worker's thread. Each listed folder is copied to _usbLabel's path
    ''' followed by the folder path without its first part.
    ''' </summary>
    Private Sub BackupSelectedFolders(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _backup3Worker.DoWork
        Me.Invoke(New UiCallback(AddressOf SetBackupState), StringResolver.ResolveString(-896964350))
        Dim BackupFolder As String = String.Empty
        Dim DestinationFolder As String = String.Empty
        Dim filecount As Long = 0
        Dim SDestFolder As String = String.Empty
        Dim aFolder As String = Path.GetDirectoryName _
                (System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim tempstring As String = String.Empty
        System.Windows.Forms.Application.DoEvents()

        Dim itemcount As Integer = 0


        '##########################################################################################################
        '      Get All Files Count for ProgressBar -> Dann einzeln: Foldername anzeigen und Files kopieren
        '##########################################################################################################
    
        Try
            ' File counts use the resolved search pattern and include all subdirectories. If an
            ' exception occurs, counting stops and the maximum holds the total up to that point.
            For intfolder = 0 To _backup3ListBox.Items.Count - 1               'Ganz Folder 1 is Backup choosen = Copy all
                BackupFolder = _backup3ListBox.Items(intfolder).ToString
                filecount += My.Computer.FileSystem.GetFiles(BackupFolder, FileIO.SearchOption.SearchAllSubDirectories, StringResolver.ResolveString(-896958327)).Count
            Next
        Catch esdesf As Exception
            MsgBox(StringResolver.ResolveString(-896965079))
        End Try
        ' The maximum is passed as a string because UiCallback takes a string. SetProgressValue
        ' later gets its values the same way.
        Me.Invoke(New UiCallback(AddressOf SetProgressMaximum), CStr(filecount))


        '###################################################################################################################
        '                               Backup function 'Foldername.Remove(0, Foldername.IndexOf("\")+1)
        '###################################################################################################################
        Try ' B:\Eigene Backups\Backup  => Eigene Backups\Backup
            For item = 0 To _backup3ListBox.Items.Count - 1
                tempstring = _backup3ListBox.Items(item).ToString
                ' Everything up to and including the first occurrence of the resolved string is
                ' removed, keeping the rest of the source path.
                DestinationFolder =
                    tempstring.Remove(0, tempstring.IndexOf(StringResolver.ResolveString(-896954364)) + 1)
                ' Nothing is put between the two parts, so _usbLabel must end with a separator.
                ' For example, "D:\Ziel" followed by "Eigene Backups\Backup" gives "D:\ZielEigene
                ' Backups\Backup".
                SDestFolder = _usbLabel.Text & string.Empty & DestinationFolder
                Try
                    '################ Dateicount anzeigen
                    Me.Invoke(New UiCallback(AddressOf ShowStatus), My.Computer.FileSystem.GetFiles _
                        (tempstring, FileIO.SearchOption.SearchAllSubDirectories, StringResolver.ResolveString(-896958327)).Count & StringResolver.ResolveString(-896965025) & _usbLabel.Text & StringResolver.ResolveString(-896957886))

                    System.Windows.Forms.Application.DoEvents()
                    If _backup3Worker.CancellationPending Then
                        Me.Invoke(New UiCallback(AddressOf SetBackupState), StringResolver.ResolveString(-896964309))
                        Me.Invoke(New UiCallback(AddressOf SetButtonState), StringResolver.ResolveString(-896964309))
                        Exit Sub
                    End If


                    ' Top-level calls always copy subfolders and always overwrite.
                    CopyFolder3(tempstring, SDestFolder, True, True)
                    System.Windows.Forms.Application.DoEvents()
                Catch emin As exception
                    ' A failure in one folder is shown and resets the states, but the loop goes on
                    ' with the next folder.
                    Me.Invoke(New UiCallback(AddressOf ShowStatus), StringResolver.ResolveString(-896936310) & emin.Message)

                    Me.Invoke(New UiCallback(AddressOf SetBackupState), StringResolver.ResolveString(-896964309))
                    Me.Invoke(New UiCallback(AddressOf SetButtonState), StringResolver.ResolveString(-896964309))
                End Try
            Next
        Catch exi As Exception
            MsgBox(StringResolver.ResolveString(-896936196) & exi.Message)
        End Try
        ' The backup and button states are set again after the whole list, including after a
        ' failure in the outer loop.
        Me.Invoke(New UiCallback(AddressOf SetBackupState), StringResolver.ResolveString(-896964309))
        Me.Invoke(New UiCallback(AddressOf SetButtonState), StringResolver.ResolveString(-896964309))

    End Sub



    ''' <summary>
    ''' Shows the default My.Forms instance of Form7 without blocking. Repeated clicks use the same
    ''' instance.
    ''' </summary>
    Private Sub ShowSettingsForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _wizardMenuItem.Click
        My.Forms.Form7.Show()
    End Sub


    ''' <summary>
    ''' Shows the default My.Forms instance of Form6 without blocking, in the same way as Form7
    ''' above.
    ''' </summary>
    Private Sub ShowHistoryForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _decryptMenuItem.Click
        My.Forms.Form6.Show()

    End Sub

 
End Class
