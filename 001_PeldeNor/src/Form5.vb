''' <summary>
''' Lets the user pick one of three mutually exclusive options plus a startup flag, then opens the
''' next form for the chosen option. On load it reads the stored startup flag from the tpointer
''' table of a local SQL Server Compact database and counts the rows in tdatasources. A count of
''' zero shows first-time setup wording, and any other count shows wording for an existing
''' configuration. Every change of the startup checkbox appends a row to tpointer, which the next
''' load reads back.
''' </summary>
Public Class Form5

    ''' <summary>
    ''' The database file is resolved relative to the application's base directory, so it does not
    ''' depend on the working directory. Both database methods here build their connection string
    ''' from this field.
    ''' </summary>
    Public datenbankpfad As String = AppDomain.CurrentDomain.BaseDirectory & "db_backupgui.sdf"

    Private Sub ManualBackupCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualBackupCheckBox.CheckedChanged
    End Sub

    Private Sub AutomaticBackupCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomaticBackupCheckBox.CheckedChanged
    End Sub

    Private Sub RestoreCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreCheckBox.CheckedChanged
    End Sub

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With all three options cleared when the form opens, the confirm handler has nothing to
        ' act on until the user picks one.
        Me.AutomaticBackupCheckBox.Checked = False
        Me.ManualBackupCheckBox.Checked = False
        Me.RestoreCheckBox.Checked = False

        Dim cmd As SqlServerCe.SqlCeCommand
        
        Dim strAppPath As String = "Per=False;"
        ' Holds the row count of tdatasources, which decides which set of texts the form shows.
        Dim nDbzähler As Integer

        Dim cnConnection As New SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";Password=<database password>")
        Dim rsData As SqlServerCe.SqlCeDataReader
        Dim strSQL As String = String.Empty

        Try
            cnConnection.Open()
            ' Only the last non-NULL Per value read is used. If the table is empty or Per is NULL, the
            ' checkbox keeps its unchecked designer state.
            strSQL = "SELECT * FROM tpointer"
            Dim objPer As Object = Nothing

            cmd = New SqlServerCe.SqlCeCommand(strSQL, cnConnection)
            cmd.ExecuteNonQuery()
            rsData = cmd.ExecuteReader
            Do While rsData.Read
                If Not IsDBNull(rsData("Per")) Then
                    objPer = rsData("Per")
                End If
            Loop
            rsData.Close()
            cnConnection.Close()
            ' Assigning Checked raises AutoCleanupCheckBox_CheckedChanged when the stored value
            ' differs from the current state. So loading a stored True into the unchecked box
            ' inserts another True row.
            If objPer IsNot Nothing Then
                Me.AutoCleanupCheckBox.Checked = CBool(objPer)
            End If

        Catch excError As Exception
            MsgBox(excError.Message)
        End Try

        ' Because the count starts at zero, a failed count query shows its message and the form
        ' falls back to the first-setup texts.
        nDbzähler = 0
        Try
            cnConnection.Open()
            ' Count(*) yields exactly one row, so the loop body runs once. The alias Dbzähler is
            ' the column name the reader looks up.
            strSQL = "Select Count(*) As Dbzähler From tdatasources"

            cmd = New SqlServerCe.SqlCeCommand(strSQL, cnConnection)
            cmd.ExecuteNonQuery()
            rsData = cmd.ExecuteReader
            Do While rsData.Read
                If Not IsDBNull(rsData("Dbzähler")) Then
                    nDbzähler = CInt(rsData("Dbzähler"))
                End If
            Loop
            rsData.Close()
            cnConnection.Close()

        Catch excError As Exception
            MsgBox(excError.Message)
        End Try

        ' For example, an empty tdatasources gives 0, the setup wording and a button labelled for
        ' program start. One or more stored rows give the wording about keeping or dropping
        ' existing paths.
        If nDbzähler = 0 Then
            Me.Label1.Text = "Speicherort für Datensicherung festlegen"
            Me.ManualBackupCheckBox.Text = "Lokaler Ordner auf der Festplatte oder auf einem extern angeschlossenen Speicher"
            Me.ManualDescriptionLabel.Text = "Die Datensicherung wird auf der Festplatte oder auf einem extern angeschlossenen Speicher durchgeführt."
            Me.AutomaticBackupCheckBox.Text = "Datensicherung auf einen FTP Server durchführen"
            Me.AutomaticDescriptionLabel.Text = "Die Datensicherung wird auf einem externen FTP Server durchgeführt."
            Me.RestoreCheckBox.Text = "Datensicherung über Ixtadex OnlineServer durchführen"
            Me.RestoreDescriptionLabel.Text = "Die Datensicherung wird über Ixtadex OnlineServer durchgeführt, d.h. via. Internet Synchronisation."
            Me.AutoCleanupCheckBox.Text = "Beim Windowsstart automatisch starten"
            Me.ConfirmButton.Text = "Programmstart"
            Me.Text = "Speicherort festlegen"
        Else
            Me.Label1.Text = "Festlegen, ob die Pfade übernommen werden sollen"
            Me.ManualBackupCheckBox.Text = "Die hinterlegten Pfade des bestehenden Systems beibehalten"
            Me.ManualDescriptionLabel.Text = "Der alte Zustand wird Programmkonfiguration wird hinterlegt."
            Me.AutomaticBackupCheckBox.Text = "Das System aktualisieren oder alte Pfade nicht mehr weiter nutzen"
            Me.AutomaticDescriptionLabel.Text = "Die hinterlegten Pfade des bestehenden Systems nicht beibehalten."
            Me.RestoreCheckBox.Text = StringResolver.ResolveString(-896978423)
            Me.RestoreDescriptionLabel.Text = "Die Datenbank wird gelöscht, das Installationsprogramm wird erneut angeboten. Die Bibliothek wird aktualisiert, sondern auch gelöscht."
            Me.AutoCleanupCheckBox.Text = "Beim Windowsstart automatisch starten"
            Me.ConfirmButton.Text = "Installation starten"
            Me.Text = "Datensicherung existiert"
        End If

    End Sub

    Private Sub ConfirmButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfirmButton.Click
        ' The options are tested in this order: Restore, then Automatic, then Manual. The click
        ' handlers keep at most one of them checked. If none is checked, nothing happens and the
        ' form stays open.
        If Me.RestoreCheckBox.Checked Then
            Form3.Show()
            Me.Close()
        ElseIf Me.AutomaticBackupCheckBox.Checked Then
            Form7.Show()
            Me.Close()
        ElseIf Me.ManualBackupCheckBox.Checked Then
            Form12.Show()
            ' Form1 and Form12 are reached through their default instances, so these assignments
            ' act on the same Form12 that was shown just above.
            Form1.TextBox1.Text = StringResolver.ResolveString(-896936294)
            Form12.TextBox1.Text = String.Empty
            Form12.TextBox2.Text = "So wird die Datensicherung durchgeführt..."
            Form12.TextBox2.Visible = False
            Form12.ComboBox1.Visible = False
            Me.Close()
        End If
    End Sub

    Private Sub AutomaticDescriptionLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomaticDescriptionLabel.Click

    End Sub

    Private Sub AutoCleanupCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCleanupCheckBox.CheckedChanged
        Dim cmd As SqlServerCe.SqlCeCommand
        Dim cnConnection As New SqlServerCe.SqlCeConnection("Data Source=" & datenbankpfad & ";Password=<database password>")
        Dim strSQL As String = String.Empty

        cnConnection.Open()

        ' Each change inserts a new row rather than updating an existing one. The literal 'True'
        ' or 'False' written here is what CBool converts back in Form5_Load.
        If Me.AutoCleanupCheckBox.Checked Then
            Try
                strSQL = "Insert into tpointer(Per)" & _
                      "VALUES('True')"

                cmd = New SqlServerCe.SqlCeCommand(strSQL, cnConnection)
                cmd.ExecuteNonQuery()
            Catch excError As Exception
                MsgBox(excError.Message)
            End Try
        Else
            Try
                strSQL = "Insert into tpointer(Per)" & _
                      "VALUES('False')"

                cmd = New SqlServerCe.SqlCeCommand(strSQL, cnConnection)
                cmd.ExecuteNonQuery()
            Catch excError As Exception
                MsgBox(excError.Message)
            End Try
        End If

        cnConnection.Close()
    End Sub

    Private Sub ManualBackupCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ManualBackupCheckBox.Click
        ' Clearing the other two options makes the three act as a single choice. The confirm
        ' button follows whether this box ended up checked, so clicking an already checked box
        ' disables it again.
        Me.AutomaticBackupCheckBox.Checked = False
        Me.RestoreCheckBox.Checked = False

        If Me.ManualBackupCheckBox.Checked Then
            Me.ConfirmButton.Enabled = True
        Else
            Me.ConfirmButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the same exclusive-choice rule as ManualBackupCheckBox_Click, here for the restore
    ''' option.
    ''' </summary>
    Private Sub RestoreCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RestoreCheckBox.Click
        Me.AutomaticBackupCheckBox.Checked = False
        Me.ManualBackupCheckBox.Checked = False

        If Me.RestoreCheckBox.Checked Then
            Me.ConfirmButton.Enabled = True
        Else
            Me.ConfirmButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule to the automatic option. These three click handlers are the only code
    ''' in the form that changes ConfirmButton.Enabled.
    ''' </summary>
    Private Sub AutomaticBackupCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutomaticBackupCheckBox.Click
        Me.ManualBackupCheckBox.Checked = False
        Me.RestoreCheckBox.Checked = False

        If Me.AutomaticBackupCheckBox.Checked Then
            Me.ConfirmButton.Enabled = True
        Else
            Me.ConfirmButton.Enabled = False
        End If
    End Sub
End Class
