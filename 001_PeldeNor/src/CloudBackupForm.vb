' Runs a connection check against a WebDAV server when the form is first shown, using settings
' read from Form1's controls. The address comes from TextBox3 and the credentials from TextBox17
' and TextBox18. At each step, CheckBox1 decides which of two resolved message strings is used.
' Progress and any exception messages are added to LogTextBox with a timestamp. The steps are:
' open the storage, create a folder, then close. If opening or folder creation fails, the error is
' logged and the rest is skipped.
Imports AppLimit.CloudComputing.SharpBox
Public Class CloudBackupForm

    Sub New()
        InitializeComponent()
    End Sub
    Private Sub CloudBackupForm_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

    End Sub
    Private Sub CloudBackupForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CloudBackupForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim adresse = My.Forms.Form1.TextBox3.Text
        LogTextBox.AppendText(Now & StringTable.ResolveString(-896999711) & My.Forms.Form1.TextBox3.Text & StringTable.ResolveString(-896954200))
        ' An address shorter than 12 characters is rejected before any network work: a message box
        ' appears and the form closes. For example, an 11-character entry stops here.
        If My.Forms.Form1.TextBox3.TextLength < 12 Then
            If My.Forms.Form1.CheckBox1.Checked = True Then

                MsgBox(StringTable.ResolveString(-896999919), MsgBoxStyle.OkOnly)
            Else
                MsgBox(StringTable.ResolveString(-896999922), MsgBoxStyle.OkOnly)

            End If
            Me.Close()
            Exit Sub
        End If
        ' The whole sequence runs on the UI thread inside this handler, so DoEvents lets the form
        ' repaint and show the log lines added so far.
        Application.DoEvents()
        Dim storage As New CloudStorage()
        Dim accessToken As New StorageProvider.GenericNetworkCredentials()
        accessToken.UserName = My.Forms.Form1.TextBox17.Text
        accessToken.Password = My.Forms.Form1.TextBox18.Text
        If My.Forms.Form1.CheckBox1.Checked = True Then
            LogTextBox.AppendText(Now & StringTable.ResolveString(-896999874))
        Else
            LogTextBox.AppendText(Now & StringTable.ResolveString(-896999858))
        End If


        Dim config As ICloudStorageConfiguration
        Try
            ' A malformed address makes the Uri constructor throw. That lands in the same Catch as
            ' a failed connection, so both are logged the same way.
            config = CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.WebDav, New Uri(adresse))

            Application.DoEvents()

            If My.Forms.Form1.CheckBox1.Checked = True Then
                LogTextBox.AppendText(Now & StringTable.ResolveString(-896999530))
            Else
                LogTextBox.AppendText(Now & StringTable.ResolveString(-896999504))
            End If


            storage.Open(config, accessToken)
        Catch ex As Exception

            If My.Forms.Form1.CheckBox1.Checked = True Then
                LogTextBox.AppendText(Now & StringTable.ResolveString(-896999470) & ex.Message & StringTable.ResolveString(-896954200) & Now & StringTable.ResolveString(-896999430))
            Else
                LogTextBox.AppendText(Now & StringTable.ResolveString(-896999671) & ex.Message & StringTable.ResolveString(-896954200) & Now & StringTable.ResolveString(-896999599))

            End If
            ' Each failure path closes the storage and exits on its own, so later steps never run
            ' after an error.
            storage.Close()
            Exit Sub

        End Try
        Application.DoEvents()
        If My.Forms.Form1.CheckBox1.Checked = True Then
            LogTextBox.AppendText(Now & StringTable.ResolveString(-896999583) & Now & StringTable.ResolveString(-897000312))
        Else
            LogTextBox.AppendText(Now & StringTable.ResolveString(-897000427) & Now & StringTable.ResolveString(-897000393))
        End If
        Dim Test As ICloudDirectoryEntry

        Try
            ' Creating a folder goes further than logging in: the server must accept a write.
            Test = storage.CreateFolder(StringTable.ResolveString(-896964746))

        Catch ex As Exception
            If My.Forms.Form1.CheckBox1.Checked = True Then
                LogTextBox.AppendText(Now & StringTable.ResolveString(-897000349) & ex.Message & StringTable.ResolveString(-896954200) & Now & StringTable.ResolveString(-896999430))
            Else
                LogTextBox.AppendText(Now & StringTable.ResolveString(-897000015) & ex.Message & StringTable.ResolveString(-896954200) & Now & StringTable.ResolveString(-896999599))

            End If
            storage.Close()
            Exit Sub

        End Try
        Application.DoEvents()
        If My.Forms.Form1.CheckBox1.Checked = True Then
            LogTextBox.AppendText(Now & StringTable.ResolveString(-896999971) & Now & StringTable.ResolveString(-896999942))
        Else
            LogTextBox.AppendText(Now & StringTable.ResolveString(-897000191) & Now & StringTable.ResolveString(-897000146))

        End If

        ' This Close is reached only when both opening and folder creation succeeded.
        storage.Close()
    End Sub

End Class
