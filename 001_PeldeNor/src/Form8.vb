Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Public Class Form8
    'Variablen
    Public datenbankpfad As String = AppDomain.CurrentDomain.BaseDirectory & "settings_bckp.sdf"
    Public Sub New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Removes the selected backup folder from the list through the context menu. When nothing is
    ''' selected, SelectedItem is Nothing, so calling ToString throws, and the first Try turns that
    ''' into a silent exit.
    ''' </summary>
    Private Sub DeleteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteMenuItem.Click
        Try
            If PathListBox.SelectedItem.ToString = Nothing Then : Exit Sub : End If
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            ' Removing by string value takes out the first matching entry. Because
            ' LogoPictureBox_Click never adds duplicates, this is the selected entry.
            PathListBox.Items.Remove(PathListBox.SelectedItem.ToString)
            PathListBox.Refresh()
            PathListBox.Update()
        Catch ex As Exception
            MsgBox(ex.Message) : Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Clicking the logo opens a folder picker. The chosen folder is appended to the list only if
    ''' it isn't already there, which keeps each path unique for removal and for the saved file.
    ''' </summary>
    Private Sub LogoPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogoPictureBox.Click
        Dim ordner As String = String.Empty
        Dim dial As New FolderBrowserDialog
        dial.Description = "Pfad zum Datenbank speicherort auswählen."
        Dim dialresult As DialogResult = dial.ShowDialog(Me)
        If dialresult = Windows.Forms.DialogResult.OK Then
            ordner = dial.SelectedPath
            If Not PathListBox.Items.Contains(ordner) Then
                PathListBox.Items.Add(ordner)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The save button and Label8 follow the checkbox, so settings can only be written after the
    ''' user has ticked it.
    ''' </summary>
    Private Sub EnableBackupCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles EnableBackupCheckBox.CheckedChanged
        If EnableBackupCheckBox.Checked = True Then
            BackupButton.Enabled = True
            Label8.Visible = True
        Else
            BackupButton.Enabled = False
            Label8.Visible = False
        End If
    End Sub
#Region "Verbindung"
    ''' <summary>
    ''' Saves in two stages. First it inserts one new settings row into the settings_bckp table,
    ''' then it writes the folder list to an encrypted file. The form closes only if the file write
    ''' succeeds.
    ''' </summary>
    Private Sub BackupButton_Click(sender As System.Object, e As System.EventArgs) Handles BackupButton.Click
        Form1.StatusLabel.Text = "Vorbereiten"
        Dim cmd As New SqlCeCommand
        ' The current time as a culture-formatted string. The same value goes into the timestamp
        ' column and becomes the first line of the encrypted file, so both record the same moment.
        Dim datum As String = Now.ToString
        Dim Path As String
        Dim verbindung As SqlCeConnection
        Dim key As String
        Dim sqlins As String = String.Empty
        'Sicherungseinstellung in SQL Datenbank speichern.
        verbindung = New SqlCeConnection
        verbindung = New SqlCeConnection("Data Source=" & datenbankpfad & ";")
        verbindung.Open()
        Try
            sqlins = "INSERT INTO settings_bckp (inkrement,usezip,verzeichnisse,autobzp,verschluesselt,level,timestamp,archiven) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)"
            cmd = New SqlCeCommand(sqlins, verbindung)
            cmd.Parameters.AddWithValue("@p0", CStr(RijndaelCheckBox.Checked))
            cmd.Parameters.AddWithValue("@p1", CStr(DesCheckBox.Checked))
            cmd.Parameters.AddWithValue("@p2", CStr(TripleDesCheckBox.Checked))
            cmd.Parameters.AddWithValue("@p3", CStr(Rc2CheckBox.Checked))
            cmd.Parameters.AddWithValue("@p4", PasswordTextBox.Text)
            cmd.Parameters.AddWithValue("@p5", CStr(ZipCheckBox.Checked))
            cmd.Parameters.AddWithValue("@p6", datum)
            cmd.Parameters.AddWithValue("@p7", CStr(cbinkrementell.Checked))
            ' Each click inserts a new row rather than updating an existing one, so the table
            ' gains one row per save.
            cmd.ExecuteNonQuery()
            verbindung.Close()
        Catch ex As Exception : MsgBox(ex.Message)
        Finally
            ' This second Close in Finally is harmless after the one in the Try, because closing
            ' an already closed connection does nothing.
            verbindung.Close()
        End Try
        'Datei speichern.
        key = "CHANGEME"
        ' The text box value is joined directly to the file name. For the file to land inside the
        ' folder, that value must end with a directory separator; for example, "C:\Backup\" gives
        ' "C:\Backup\PELDENOR.DAT".
        Path = Form1._pathTextBox.Text & "PELDENOR.DAT"
        Dim ver As DESCryptoServiceProvider = New DESCryptoServiceProvider()
        ' DES needs exactly 8 key bytes. The key string is 8 ASCII characters, which gives 8
        ' bytes; a string of any other length would make this assignment throw.
        ver.Key = System.Text.ASCIIEncoding.ASCII.GetBytes(key)
        ver.IV = System.Text.ASCIIEncoding.ASCII.GetBytes("mgmmvne=")
        Try
            ' The file is truncated or created anew, so only the current list survives. Disposing
            ' the nested Using blocks from the inside out flushes the writer and the final DES
            ' padding block before the file is closed.
            Using stream As FileStream = New FileStream(Path, FileMode.Create)
            Using arc As CryptoStream = New CryptoStream(stream, ver.CreateEncryptor, CryptoStreamMode.Write)
            Using writer As New StreamWriter(arc)
            ' File layout after decryption: line one holds the timestamp, and each following line
            ' holds one folder path in list order.
            writer.WriteLine(datum)
            For cc As Integer = 0 To PathListBox.Items.Count - 1
                writer.WriteLine(PathListBox.Items(cc).ToString)
            Next
            writer.Close()
            End Using
            End Using
            End Using
            Me.Close()
        Catch ex As Exception : MsgBox("Fehler beim speichern der Datei von " & Path & "")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the enable checkbox on close. Form8_Load makes it visible again, so it appears only
    ''' while the form is open.
    ''' </summary>
    Private Sub Form8_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.StatusLabel.Text = "Vorbereiten"
        EnableBackupCheckBox.Visible = False
    End Sub

    'Laden
    Private Sub Form8_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        EnableBackupCheckBox.Visible = True
        Dim verbindung As SqlCeConnection
        Dim chek As Boolean = False
        verbindung = New SqlCeConnection("Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "settings_bckp.sdf" & ";")
        Dim cmd As SqlCeCommand
        Dim anzeige As Integer = 0
        Try
            verbindung.Open()
            Dim sql As String = "SELECT * FROM settings_bckp"
            cmd = New SqlCeCommand(sql, verbindung)
            ' This runs the SELECT once before the reader runs it again. Only the reader's rows
            ' are used.
            cmd.ExecuteNonQuery()
            Dim dr As SqlCeDataReader
            dr = cmd.ExecuteReader
            Using dr
            While dr.Read
                ' anzeige keeps the id of the last row read that has a non-null id. For example,
                ' rows with ids 1, 2 and 3 leave it at 3.
                If Not IsDBNull(dr.Item("id")) Then : anzeige = CInt(dr.Item("id")) : End If
            End While
            dr.Close()
            End Using
            verbindung.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            verbindung.Close()
        End Try
        ' Zero means no row with an id was read, or the query failed and was caught above. In that
        ' case the labels are set in German; any nonzero id switches them to English.
        If anzeige = 0 Then
            'Formularbeschriftung ändern
            TitleLabel.Text = "Verzeichnisse"
            InfoGroupBox.Text = "Verzeichnisse Bearbeiten"
            SubtitleLabel.Text = "Hier können Sie eine Liste mit allen Pfaden, die gesichert werden sollen, bearbeiten."
            HeaderLabel.Text = "Bearbeitungsbereich"
            DescriptionLabel.Text = "Zusätzliche Verzeichnisse können durch klicken mit der rechten Maustaste Gelöscht werden."
            BackupOptionsGroupBox.Text = "Automatische Sicherung"
            Label2.Text = "Dieser Online Sicherungs Dienst befindet sich gerade im Alpha Stadium!"
            Label6.Text = "Täglich um"
            SecurityGroupBox.Text = "Verschlüsselung"
            PasswordLabel.Text = "Passwort"
            HashNoteLabel.Text = "(AES-256 Bit)"
            KeyModeLabel.Text = "Pro Jahre."
            ArchiveGroupBox.Text = "Backup"
            ZipCheckBox.Text = "Inkrementelles Backup (Nur Änderungen und neue Daten sichern)"
            cbinkrementell.Text = "Backup immer als Zip Archiv speichern."
            Label8.Text = "Unterstützen Sie diese Projekt. Dies ist nur durch Ihre Geld Hilfe möglich. Überweisen Sie einfach irgend einen Betrag.(PayPal Donnate)"
            BackupButton.Text = "Einstellungen speichern und schließen."
            DeleteMenuItem.Text = "Löschen"
            Me.Text = "Datensicherung einstellungen bearbeiten"
        Else
            'Formularbeschriftung ändern
            TitleLabel.Text = "Directorys"
            InfoGroupBox.Text = "Directorys Edit"
            SubtitleLabel.Text = "Here you can view a list of all paths that are to be backed up."
            HeaderLabel.Text = "Edit Window"
            DescriptionLabel.Text = "Further directories can be deleted by clicking on the right mouse button Deleted."
            BackupOptionsGroupBox.Text = "Automatic Backup"
            Label2.Text = "This online Backup Service is currently in development/Alpha stage!"
            Label6.Text = "Every day at"
            SecurityGroupBox.Text = "Encryption"
            PasswordLabel.Text = "Password"
            HashNoteLabel.Text = "(AES-256 Bit)"
            KeyModeLabel.Text = "Per years."
            ArchiveGroupBox.Text = "Backup"
            ZipCheckBox.Text = "Incremental Backup (Only changes and new data backup)"
            cbinkrementell.Text = "Backup as Zip archive store."
            Label8.Text = "Support this project. This is only possible through your Money. Transfer just any amount money to BankAccount."
            BackupButton.Text = "Save settings and close."
            DeleteMenuItem.Text = "Delete"
            Me.Text = "Bind Settings"
        End If
    End Sub
#End Region
End Class
