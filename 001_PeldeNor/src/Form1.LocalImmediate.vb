#Region "Imports"

Imports Ionic.Zip
Imports Starksoft.Net.Ftp
Imports System.Data.SqlServerCe
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports System.Security
Imports System.Runtime.CompilerServices
Imports System.ComponentModel

#End Region

Partial Public Class Form1

#Region "Variablen"

#End Region

#Region "Backup"


    ''' <summary>
    ''' Führt die Backup Funktion aus
    ''' </summary>
    Private Sub RunBackup(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _worker1.DoWork
        Invoke(New UiCallback(AddressOf ResetCurrentFolder), String.Empty)
        Invoke(New UiCallback(AddressOf Vis_lbl_progress_status_wsb), ChrW(9658) & " Datei-Backupdurchlauf erkennen...")
        Invoke(New UiCallback(AddressOf Vis_Progress_Status), ChrW(9658) & " Datei-Backup wird gestartet...")
        ' xlsCon is opened and closed several times in turn for the count, the options, each
        ' source's target list and the FTP settings. liste_filequelle stays open over the whole
        ' source list, so its reader can keep running while xlsCon reads the targets.
        Dim xlsCon As New SqlCeConnection("Data Source=" & datenbankpfad & "; Password=")
        Dim liste_filequelleeinzel As String = String.Empty
        Dim liste_filequelle As New SqlCeConnection("Data Source=" & datenbankpfad & "; Password=")
        Dim liste_ordner_ziel As String = String.Empty
        Dim dateien As Long = 0
        Dim liste_quelleneu_verz As String = String.Empty
        Dim startordner As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Dim liste_quellordner As String = String.Empty

        Application.DoEvents()
        Dim DBresult As Integer = 0

        ' This first pass only counts files. For each tb_standardpath row, column 1 is a source
        ' folder, and every file under it, subfolders included, adds to dateien. Any error ends
        ' the pass silently with the total reached so far.
        Try
            'Für Gesamtkopie
            Dim copyquery As String = "SELECT * from tb_standardpath"
            xlsCon.Open()
            Dim copycmd As New SqlCeCommand(copyquery, xlsCon)
            copycmd.ExecuteNonQuery()
            Dim copyReader As SqlCeDataReader = copycmd.ExecuteReader()
            While copyReader.Read()
                If Not IsDBNull(copyReader(1)) Then
                    liste_filequelleeinzel = CStr(copyReader(1))
                End If
                ' If column 1 is NULL, liste_filequelleeinzel keeps the previous row's folder, so
                ' that folder is counted again.
                dateien += My.Computer.FileSystem.GetFiles(liste_filequelleeinzel, FileIO.SearchOption.SearchAllSubDirectories, "").Count
            End While

            copyReader.Close()

        Catch
        End Try

        'Für alle
        Invoke(New UiCallback(AddressOf Vis_progress_File_counter), CStr(dateien))

        'Aktuelles Datum ermitteln
        Dim dateczzz As String = CStr(Now)
        ' CStr(Now) follows the current culture. ":" and "/" become "." and the space becomes "-",
        ' then the prefix is added, so a time such as "14:05:09" ends up as "14.05.09" inside
        ' "_DateTimeZzZ...".
        dateczzz = dateczzz.Replace(":"c, "."c)
        dateczzz = dateczzz.Replace("/"c, "."c)
        dateczzz = "_DateTimeZzZ" & dateczzz.Replace(" "c, "-"c)

        'Ermitteln, ob ZZz-Backup aktiv
        Dim dateczubackup As Boolean

        'Query ausführen
        Dim copyquerycheckzzz As String = "SELECT * from tb_optionen"
        ' Column 3 of tb_optionen decides whether each target folder gets the timestamp suffix;
        ' with several rows, the last non-NULL value wins.
        Dim copycmdzzz As New SqlCeCommand(copyquerycheckzzz, xlsCon)
        copycmdzzz.ExecuteNonQuery()
        Dim copyReaderzzz As SqlCeDataReader = copycmdzzz.ExecuteReader()
        While copyReaderzzz.Read()
            If Not IsDBNull(copyReaderzzz(3)) Then
                dateczubackup = CBool(copyReaderzzz(3))
            End If
        End While

        copyReaderzzz.Close()
        xlsCon.Close()

        ' With the option off, the suffix is emptied, so each run writes into the same target
        ' folders as the run before.
        If dateczubackup = False Then
            'Kein Zeitstempel
            dateczzz = String.Empty
        Else
            'Zeitstempel benötigt
        End If

        'Durchlauf
        Try
            ' The outer loop walks the source folders. For each one, the inner loop over
            ' tb_directory copies that folder to every target root.
            liste_filequelle.Open()

            Dim copyquerynormal As String = "SELECT * from tb_standardpath"
            Dim copycmdn As New SqlCeCommand(copyquerynormal, liste_filequelle)
            copycmdn.ExecuteNonQuery()
            Dim copyReadern As SqlCeDataReader = copycmdn.ExecuteReader()
            While copyReadern.Read()
                If Not IsDBNull(copyReadern(1)) Then
                    liste_quellordner = CStr(copyReadern(1))
                End If
                ' Everything up to and including the first backslash is cut, so "C:\Data\Docs"
                ' becomes "Data\Docs", which is appended to each target root. A path without a
                ' backslash gives IndexOf -1, so Remove(0, 0) leaves it whole.
                liste_quelleneu_verz = liste_quellordner.Remove(0, liste_quellordner.IndexOf("\") + 1) 'Den Laufwert abschneiden
                ' xlsCon is reopened for each source row and closed after that row's target loop,
                ' so its reader exists only while this source is handled.
                xlsCon.Open()
                Try
                    Dim query As String = "SELECT * from tb_directory"
                    Dim delcmd As New SqlCeCommand(query, xlsCon)
                    delcmd.ExecuteNonQuery()
                    Dim sdrReader As SqlCeDataReader = delcmd.ExecuteReader()
                    While sdrReader.Read()
                        If Not IsDBNull(sdrReader(4)) Then
                            ' Column 4 is the target root; a NULL keeps the previous row's target.
                            ' With root "D:\Backup" and source "C:\Data\Docs", the target becomes
                            ' "D:\Backup\Data\Docs".
                            liste_ordner_ziel = CStr(sdrReader(4))
                            liste_ordner_ziel = liste_ordner_ziel & "\" & liste_quelleneu_verz
                        End If
                        'Für alle Ordner
                        Try
                            ' The per-folder file count is only shown in the label; if counting
                            ' throws, the copy still goes ahead.
                            Invoke(New UiCallback(AddressOf Vis_lblfiledescriperschl), CStr(My.Computer.FileSystem.GetFiles(liste_quellordner, FileIO.SearchOption.SearchAllSubDirectories, "").Count) & " Dateien werden kopiert." & vbNewLine)
                        Catch ex As Exception
                        End Try
                        Application.DoEvents()

                        ' On cancel, the counter is raised and the labels are set as on a normal
                        ' finish, then the method returns before the remaining copies and the FTP
                        ' step.
                        If Me._worker1.CancellationPending Then
                            BackupCounter += 1
                            Invoke(New UiCallback(AddressOf Vis_Progress_Bar), ChrW(9658) & " Datei-Backup wird gestartet...")
                            Invoke(New UiCallback(AddressOf Status_desc), ChrW(9998) & " Vorgang erfolgreich abgeschlossen.")
                            Invoke(New UiCallback(AddressOf Vis_btn_WholeServerBackupsub), ChrW(9658) & " Datei-Backup wird gestartet...")
                            Invoke(New UiCallback(AddressOf Vis_Progress_Status), ChrW(9658) & " Datei-Backup wird gestartet...")
                            Invoke(New UiCallback(AddressOf Vis_lbl_progress_status_wsb), ChrW(9658) & " Backup wurde erfolgreich abgeschlossen.")

                            Exit Sub
                        End If

                        ' The timestamp is appended after the relative path, giving for example
                        ' "D:\Backup\Data\Docs_DateTimeZzZ..." as a sibling of the plain folder.
                        If dateczubackup = True Then
                            liste_ordner_ziel = liste_ordner_ziel & dateczzz
                        End If
                        CopyFolder(liste_quellordner, liste_ordner_ziel, True, True)
                        Application.DoEvents()
                    End While

                    xlsCon.Close()
                    sdrReader.Close()
                Catch ex As Exception
                    ' A database or copy error for one source is shown in the label, and the outer
                    ' loop moves on to the next source.
                    Invoke(New UiCallback(AddressOf Vis_lblfiledescriperschl), ChrW(9940) & " Datenbankfehler: " & ex.Message)
                    xlsCon.Close()
                End Try
            End While
            copyReadern.Close()

        Catch exc As Exception
            ' An error in the outer loop itself stops all remaining sources, but execution still
            ' reaches the finishing steps below.
            MsgBox(exc.Message)
        End Try
        liste_filequelle.Close()

        ' These updates run once the loop ends, whether it finished or failed, so the form shows
        ' the completed state before the FTP step begins.
        Invoke(New UiCallback(AddressOf Vis_Progress_Status), ChrW(9658) & " Datei-Backup wird gestartet...")
        Invoke(New UiCallback(AddressOf Vis_lbl_progress_status_wsb), ChrW(9658) & " Backup wurde erfolgreich abgeschlossen.")
        Invoke(New UiCallback(AddressOf Vis_btn_WholeServerBackupsub), ChrW(9658) & " Datei-Backup wird gestartet...")
        Invoke(New UiCallback(AddressOf Status_desc), ChrW(9998) & " Vorgang erfolgreich abgeschlossen.")
        Invoke(New UiCallback(AddressOf Vis_Progress_Bar), ChrW(9658) & " Datei-Backup wird gestartet...")
        Invoke(New UiCallback(AddressOf ResetCurrentFolder), String.Empty)

        ' BackupCounter is raised once per run, on the cancel path as well as here.
        BackupCounter += 1

        Dim ftpaktiv As Boolean = False
        Dim ftpsicherung As Boolean = False
        Dim ftpadress As String = String.Empty
        Dim ftpziel As String = String.Empty
        Dim ftpbenutzer As String = String.Empty
        Dim ftppasswort As String = String.Empty

        Try
            ' The FTP settings are read by column position: 1 enables the record request, 6 the
            ' upload request, 3 holds the server address, 7 the target folder, and 4 and 5 the
            ' user and password. With several rows, the last non-NULL value of each column wins.
            xlsCon.Open()
            Dim queryftp As String = "SELECT * from tb_ftp"
            Dim copycmdftp As New SqlCeCommand(queryftp, xlsCon)
            copycmdftp.ExecuteNonQuery()
            Dim copyReaderftp As SqlCeDataReader = copycmdftp.ExecuteReader()
            While copyReaderftp.Read()
                If Not IsDBNull(copyReaderftp(1)) Then
                    ftpaktiv = CBool(copyReaderftp(1))
                End If
                If Not IsDBNull(copyReaderftp(6)) Then
                    ftpsicherung = CBool(copyReaderftp(6))
                End If
                If Not IsDBNull(copyReaderftp(3)) Then
                    ftpadress = CStr(copyReaderftp(3))
                End If
                If Not IsDBNull(copyReaderftp(7)) Then
                    ftpziel = CStr(copyReaderftp(7))
                End If
                If Not IsDBNull(copyReaderftp(4)) Then
                    ftpbenutzer = CStr(copyReaderftp(4))
                End If
                If Not IsDBNull(copyReaderftp(5)) Then
                    ftppasswort = CStr(copyReaderftp(5))
                End If
            End While
            copyReaderftp.Close()
            xlsCon.Close()
        Catch ex As Exception
            MsgBox("Fehler beim FTP-Server hochladen: " & ex.Message)
        End Try

        ' Each enabled option sends one HTTPS GET through WebClient, with every value escaped by
        ' Uri.EscapeDataString. The response text is not used, and an exception from these calls
        ' is not caught inside this method.
        If ftpaktiv = True Then
            Dim ftpwebrequest As New Net.WebClient()
            ftpwebrequest.DownloadString("https://backup.example/backup/ftpbackupdatabaserecord.php?ftpadress=" & Uri.EscapeDataString(ftpadress))
        End If

        If ftpsicherung = True Then
            Dim ftpwebrequest As New Net.WebClient()
            ftpwebrequest.DownloadString("https://backup.example/backup/backuptoftp.php?targetdirectory=" & Uri.EscapeDataString(ftpziel) & "&ftpuser=" & Uri.EscapeDataString(ftpbenutzer) & "&ftppasswort=" & Uri.EscapeDataString(ftppasswort))
        End If

    End Sub

#End Region

End Class
