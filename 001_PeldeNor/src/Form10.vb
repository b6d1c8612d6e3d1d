' Dialog that collects compression and encryption choices plus a password, and hands them to the
' default Form1 instance through shared fields. OK copies the ticked options and the password
' across, while Cancel sets eabbruch. Both buttons then set efertig, which marks the dialog as
' finished. On load it reads a language flag from settings.sdf and labels the controls in German
' or English.
Imports System.Data.SqlServerCe
Public Class Form10

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        ' Each box can only set its Form1 flag to True, so an unticked box leaves any earlier
        ' value untouched and resetting is left to the caller.
        If ZipCheckBox.Checked = True Then

            Form1.ezip = True

        End If

        If RijndaelCheckBox.Checked = True Then

            Form1.erij = True

        End If

        If DesCheckBox.Checked = True Then

            Form1.edes = True

        End If

        If TripleDesCheckBox.Checked = True Then

            Form1.etdes = True

        End If

        If Rc2CheckBox.Checked = True Then

            Form1.erc2 = True

        End If

        ' Copied as entered, even when empty or when no cipher box is ticked.
        Form1.epassword = PasswordTextBox.Text
        ' efertig is set last on both paths, so once it is True the other fields are already
        ' final.
        Form1.efertig = True
        Me.Close()

    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        Form1.eabbruch = True
        Form1.efertig = True
        Me.Close()

    End Sub

    Private Sub Form10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim german As Boolean = False
        Dim ver1 As SqlCeConnection
        ' Resolved against the application base directory, independent of the datenbankpfad
        ' setting.
        ver1 = New SqlCeConnection("Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "settings.sdf")
        Dim sprache As Integer
        Dim befehla As SqlCeCommand
        sprache = 0
        Dim reader As SqlCeDataReader = Nothing
        Try
            ver1.Open()

            Dim befehl As String = "select deutsch from sprache"
            befehla = New SqlCeCommand(befehl, ver1)
            befehla.ExecuteNonQuery()
            reader = befehla.ExecuteReader()
            ' With several rows, the last non-null deutsch value wins, and no rows or only nulls
            ' leave sprache at 0.
            While reader.Read()
                If IsDBNull(reader.Item("deutsch")) Then
                Else
                    sprache = reader.Item("deutsch")
                End If

            End While
            reader.Close()
            ver1.Close()
        Catch fehlermeldung As Exception
            ' After an error sprache is still 0, so the dialog falls back to German labels.
            MsgBox(fehlermeldung.Message)
        Finally
            If reader IsNot Nothing Then reader.Close()
            ver1.Close()
        End Try

        ' 0 selects German; any other stored value, for example 1, selects English.
        If sprache = 0 Then
            Text = "Sicherung der Datei mittels Verschlüsselung"
            TitleLabel.Text = "Komprimierung / Verschlüsselung"
            ZipCheckBox.Text = "ZIP verschlüsselung"
            CipherHeaderLabel.Text = "Portable 7z (Verschlüsselungsalgorithmus)"
            ZipHintLabel.Text = "AES (256)"
            PasswordLabel.Text = "Passwort:"
            CancelButton.Text = "Abbrechen"
            OkButton.Text = "OK"

        Else
            Text = "Backing up the file using encryption"
            TitleLabel.Text = "Compression / encryption"
            ZipCheckBox.Text = "ZIP encryption"
            CipherHeaderLabel.Text = "Portable 7z (Verschlüsselungsalgorithmus)"
            ZipHintLabel.Text = "AES (256)"
            PasswordLabel.Text = "Password:"
            CancelButton.Text = "Cancel"
            OkButton.Text = "OK"
        End If

    End Sub
End Class
