' Writes the values of this form's controls into a SQL Server Compact database and lets the user
' pick a folder for _textBox6. On a _button1 click, RunBackup first checks the ten boxes of its
' first test, the four boxes _rijndaelCheckBox to _tripleDesCheckBox and _passwordTextBox against
' each other, and stops with a message before touching the database when they disagree. It then
' opens one SqlCeConnection built around datenbankpfad and runs a fixed sequence of commands, one
' per control, each made of resolved text fragments around that control's value. A failing command
' ends the sequence and is logged to Form1, and the form closes after any attempt that got past
' the checks. BrowseFolder only fills _textBox6, whose text RunBackup later stores.
Imports System.Data.OleDb
Imports System.Math
Imports System.Net.Mail
Imports System.Data.SqlServerCe
Imports system.IO
Imports Starksoft.Net.Ftp
Imports Ionic.Zip
Imports Ionic.Zlib
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider.DropBox


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The database location, the program's folder as in the other dialogs. RunBackup builds its
    ''' connection string from it; the options below open Userdatabase.sdf in it.
    ''' </summary>
    Public datenbankpfad As String = AppDomain.CurrentDomain.BaseDirectory
    Private Sub RunBackup(ByVal sender As Object, ByVal e As System.EventArgs) Handles _button1.Click

        ' VB's And binds tighter than Or, so this reads as "any of these ten boxes is checked
        ' while _passwordTextBox is empty". All operands are evaluated, since And and Or never
        ' short-circuit. When this stops the save, nothing has been written yet.
        If _dropboxCheckBox.Checked And _passwordTextBox.Text = "" Or _ftpCheckBox.Checked And _passwordTextBox.Text = "" Or _localCheckBox.Checked And _passwordTextBox.Text = "" Or _cloudMeCheckBox.Checked And _passwordTextBox.Text = "" Or _toOnlineCheckBox.Checked And _passwordTextBox.Text = "" Or _stratoCheckBox.Checked And _passwordTextBox.Text = "" Or cb1und1.Checked And _passwordTextBox.Text = "" Or cbverschiedene1.Checked And _passwordTextBox.Text = "" Or cbverschiedene2.Checked And _passwordTextBox.Text = "" Or cbeigener.Checked And _passwordTextBox.Text = "" Then
            ' The message text comes from StringResolver; after it the form stays open with all
            ' inputs unchanged, so the user can correct the boxes and click again.
            MsgBox(StringResolver.ResolveString(-896989904))
            Exit Sub
        End If
        ' Reached only when the first test passed. It stops the save when any of the four boxes is
        ' checked while _passwordTextBox is empty, again before any database work, and shows its
        ' own resolved message.
        If _rijndaelCheckBox.Checked And _passwordTextBox.Text = "" Or _desCheckBox.Checked And _passwordTextBox.Text = "" Or _rc2CheckBox.Checked And _passwordTextBox.Text = "" Or _tripleDesCheckBox.Checked And _passwordTextBox.Text = "" Then
            MsgBox(StringResolver.ResolveString(-896989878))
            Exit Sub
        End If
        Dim stehen As String
        Dim month As Integer = 0
        ' Counts down from zero, one step per checked box, so the range is -4 to 0. For example,
        ' with two of these boxes checked it ends at -2. Only the test for zero below uses it, so the sign
        ' does not matter.
        month = month - If(_rijndaelCheckBox.Checked = True, 1, 0) - If(_desCheckBox.Checked = True, 1, 0) - If(_rc2CheckBox.Checked = True, 1, 0) - If(_tripleDesCheckBox.Checked = True, 1, 0)
        ' Not applies to the whole comparison, so this reads as "_passwordTextBox has text and
        ' none of the four boxes is checked". Together with the check above, a save only goes on
        ' in two cases: _passwordTextBox is empty and all four boxes are clear, or it has text and
        ' at least one box is checked.
        If Not _passwordTextBox.Text = "" And month = 0 Then
            ' A third, separate message, so the user can tell this case from the empty-password
            ' cases above.
            MsgBox(StringResolver.ResolveString(-896990705))
            Exit Sub
        End If
        stehen = _textBox6.Text
        ' The outer Try covers creating and opening the connection; a failure there shows only
        ' ex.Message, and control still falls through to DoEvents and Close below, so the form
        ' closes even though nothing was written.
        Try
            Dim cmd As New SqlCeCommand
            Dim SQL As String = String.Empty
            Dim accessConnection As SqlCeConnection
            accessConnection = New SqlCeConnection
            ' The connection string is a resolved prefix, then datenbankpfad, then a resolved
            ' suffix, so a different value assigned to datenbankpfad before the click changes
            ' which database is opened. Open throwing lands in the outer Catch.
            accessConnection = New SqlCeConnection(StringResolver.ResolveString(-896954356) + datenbankpfad + StringResolver.ResolveString(-896963349))
            accessConnection.Open()
            ' The commands run one after another on the single open connection with no
            ' transaction, so when one throws, the ones before it have already been executed and
            ' the ones after it never run.
            Try
                ' Every text command follows this shape: resolved prefix, the control's text with
                ' each single quote doubled, resolved suffix. Doubling is how a quote is written
                ' inside an SQL string literal, so a value like O'Brien is sent as O''Brien and
                ' the literal does not end early. An empty box yields an empty literal.
                SQL = StringResolver.ResolveString(-896990638) & _textBox2.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & _textBox4.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & _textBox3.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990246) & _textBox5.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990235) & _textBox1.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' Several commands here reuse one prefix with different suffixes, and one suffix
                ' with different prefixes, so editing a single resolved fragment changes every
                ' command that uses it.
                SQL = StringResolver.ResolveString(-896990320) & _textBox7.Text.Replace("'", "''") & StringResolver.ResolveString(-896990451)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & _textBox8.Text.Replace("'", "''") & StringResolver.ResolveString(-896990451)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & _textBox9.Text.Replace("'", "''") & StringResolver.ResolveString(-896990430)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & _textBox10.Text.Replace("'", "''") & StringResolver.ResolveString(-896990430)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & TextBox11.Text.Replace("'", "''") & StringResolver.ResolveString(-896990397)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & TextBox12.Text.Replace("'", "''") & StringResolver.ResolveString(-896990397)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & TextBox13.Text.Replace("'", "''") & StringResolver.ResolveString(-896990367)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & TextBox14.Text.Replace("'", "''") & StringResolver.ResolveString(-896990367)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & TextBox15.Text.Replace("'", "''") & StringResolver.ResolveString(-896991100)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & TextBox16.Text.Replace("'", "''") & StringResolver.ResolveString(-896991100)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' ComboBox1.Text is the displayed text, so an editable combo box contributes
                ' whatever was typed, not only a list item; an empty box writes an empty literal.
                SQL = StringResolver.ResolveString(-896991069) & ComboBox1.Text.Replace("'", "''") & StringResolver.ResolveString(-896991100)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & TextBox17.Text.Replace("'", "''") & StringResolver.ResolveString(-896991026)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & TextBox18.Text.Replace("'", "''") & StringResolver.ResolveString(-896991026)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991069) & ComboBox2.Text.Replace("'", "''") & StringResolver.ResolveString(-896991026)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & TextBox19.Text.Replace("'", "''") & StringResolver.ResolveString(-896991211)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & TextBox20.Text.Replace("'", "''") & StringResolver.ResolveString(-896991211)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991069) & TextBox21.Text.Replace("'", "''") & StringResolver.ResolveString(-896991211)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' _textBox6 holds the folder BrowseFolder chose or anything typed by hand; it is
                ' written like the other text boxes, with quotes doubled.
                SQL = StringResolver.ResolveString(-896990235) & _textBox6.Text.Replace("'", "''") & StringResolver.ResolveString(-896991222)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' VB's & turns a Boolean into the word True or False, so each flag command carries
                ' that word; only those two values occur, so no quote doubling is needed.
                SQL = StringResolver.ResolveString(-896991191) & _ftpCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991116) & _localCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990819) & _dropboxCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990812) & _cloudMeCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990769) & _toOnlineCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990954) & _stratoCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990914) & cb1und1.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990905) & cbverschiedene1.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991596) & cbverschiedene2.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991579) & cbeigener.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' Stored as typed. The checks above ensure it only has text when at least one of
                ' _rijndaelCheckBox, _desCheckBox, _rc2CheckBox or _tripleDesCheckBox is checked.
                SQL = StringResolver.ResolveString(-896991540) & _passwordTextBox.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991722) & _rijndaelCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991683) & _desCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991656) & _rc2CheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991642) & _tripleDesCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991347) & _zipCheckBox.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' The Decimal Value is turned into text by the current culture, so 2.5 would
                ' appear as 2,5 under a German culture, while a whole number such as 3 appears as
                ' 3.
                SQL = StringResolver.ResolveString(-896991320) & _numericUpDown1.Value & StringResolver.ResolveString(-896991233)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' This command carries no control value; its fixed text runs on every save at this
                ' point in the sequence.
                SQL = StringResolver.ResolveString(-896991468)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' The flags from here to cbeigenerversion share a suffix that differs from the one
                ' used by the earlier flags.
                SQL = StringResolver.ResolveString(-896991476) & cbftpversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991398) & cbdropboxversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992100) & cblokalversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992044) & cbcloudmeversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992018) & cbtonlineversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992224) & cbstratoversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992133) & cb1u1version.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991823) & cbverschiedene1version.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991759) & cbverschiedene2version.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991951) & cbeigenerversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991925) & _checkBox2.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' The e-mail address and the SMS fields that follow are written as text with
                ' quotes doubled, so their contents are stored as typed.
                SQL = StringResolver.ResolveString(-896992609) & emailTextBox.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992600) & cbsms.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992526) & smsNumberTextBox.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992766) & smsUserTextBox.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992676) & smsPasswordTextBox.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' Close is reached only when every command succeeded; on failure Finally alone
                ' releases the connection.
                accessConnection.Close()
            Catch ex As Exception
                ' SQL still holds the text of the command that failed, since it is assigned before
                ' the command is built and run. For example, if the third command throws, the
                ' appended line shows that third command's text, a resolved separator and the
                ' error message. No message box appears, so the form still closes.
                Form1.BdsNachricht.AppendText(SQL + StringResolver.ResolveString(-896957886) + ex.Message)
            Finally
                ' Runs on success and failure alike, so the connection is released even when Close
                ' above was skipped.
                accessConnection.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Reached after success and after either Catch, but not after the validation exits above;
        ' pending window messages are handled before the form closes.
        Application.DoEvents()
        Close()
    End Sub

    ''' <summary>
    ''' Takes MouseEventArgs, so it matches a mouse-event handler signature rather than a plain
    ''' Click. Cancelling the dialog leaves _textBox6 as it was.
    ''' </summary>
    Private Sub BrowseFolder(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _textBox6.MouseClick
        ' JR receives the chosen path only when the dialog ends with OK.
        Dim JR As String = String.Empty
        Dim geweit As New FolderBrowserDialog
        ' The description is a resolved string shown above the folder tree.
        geweit.Description = StringResolver.ResolveString(-896992658)
        ' Passing Me makes this form the owner, so the folder dialog stays modal to it until
        ' closed.
        Dim dr As DialogResult = geweit.ShowDialog(Me)
        If dr = DialogResult.OK Then
            JR = geweit.SelectedPath
            ' Overwrites whatever was typed in _textBox6; RunBackup stores this text on the next
            ' save.
            _textBox6.Text = JR
        End If
    End Sub
End Class
