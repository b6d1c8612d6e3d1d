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
    ''' The caller sets this to the database location, and RunBackup builds its connection string
    ''' from it.
    ''' </summary>
    Public datenbankpfad As String
    ''' <summary>
    ''' Checks the schedule and provider choices, writes every setting in a fixed order of SQL
    ''' statements, then closes the dialog. All three checks run before the connection is opened, so
    ''' a rejected choice leaves the database untouched.
    ''' </summary>
    Private Sub RunBackup(ByVal sender As Object, ByVal e As System.EventArgs)

        ' VB's And binds tighter than Or, so this reads as "any of these ten boxes is checked
        ' while TextBoxControl07 is empty". All operands are evaluated, since And and Or never
        ' short-circuit. When this stops the save, nothing has been written yet.
        If CheckBoxControl01.Checked And TextBoxControl07.Text = "" Or CheckBoxControl03.Checked And TextBoxControl07.Text = "" Or CheckBoxControl02.Checked And TextBoxControl07.Text = "" Or CheckBoxControl12.Checked And TextBoxControl07.Text = "" Or CheckBoxControl13.Checked And TextBoxControl07.Text = "" Or CheckBoxControl14.Checked And TextBoxControl07.Text = "" Or GetCb1und1.Checked And TextBoxControl07.Text = "" Or GetCbverschiedene1.Checked And TextBoxControl07.Text = "" Or GetCbverschiedene2.Checked And TextBoxControl07.Text = "" Or GetCbeigener.Checked And TextBoxControl07.Text = "" Then
            MsgBox(StringResolver.ResolveString(-896989904))
            Exit Sub
        End If
        If CheckBoxControl04.Checked And TextBoxControl07.Text = "" Or CheckBoxControl05.Checked And TextBoxControl07.Text = "" Or CheckBoxControl07.Checked And TextBoxControl07.Text = "" Or CheckBoxControl06.Checked And TextBoxControl07.Text = "" Then
            MsgBox(StringResolver.ResolveString(-896989878))
            Exit Sub
        End If
        Dim stehen As String
        Dim month As Integer = 0
        ' Counts down from zero, one step per checked box, so the range is -4 to 0. For example,
        ' with 04 and 06 checked it ends at -2. Only the test for zero below uses it, so the sign
        ' does not matter.
        month = month - If(CheckBoxControl04.Checked = True, 1, 0) - If(CheckBoxControl05.Checked = True, 1, 0) - If(CheckBoxControl07.Checked = True, 1, 0) - If(CheckBoxControl06.Checked = True, 1, 0)
        ' Not applies to the whole comparison, so this reads as "TextBoxControl07 has text and
        ' none of the four boxes is checked". Together with the check above, a save only goes on
        ' in two cases: TextBoxControl07 is empty and all four boxes are clear, or it has text and
        ' at least one box is checked.
        If Not TextBoxControl07.Text = "" And month = 0 Then
            MsgBox(StringResolver.ResolveString(-896990705))
            Exit Sub
        End If
        stehen = TextBoxControl06.Text
        Try
            Dim cmd As New SqlCeCommand
            Dim SQL As String = String.Empty
            Dim accessConnection As SqlCeConnection
            accessConnection = New SqlCeConnection
            ' datenbankpfad has to be set before this handler runs. It is placed between the two
            ' resolved parts of the connection string.
            accessConnection = New SqlCeConnection(StringResolver.ResolveString(-896954356) + datenbankpfad + StringResolver.ResolveString(-896963349))
            accessConnection.Open()
            ' Each statement runs as its own command and no transaction is opened. A failure part
            ' way through leaves the earlier values written and skips all the later ones.
            Try
                ' Doubling apostrophes keeps the text inside a single-quoted SQL literal. Every
                ' free-text value below gets the same Replace before it is concatenated.
                SQL = StringResolver.ResolveString(-896990638) & TextBoxControl02.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & TextBoxControl04.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & TextBoxControl03.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990246) & TextBoxControl05.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990235) & TextBoxControl01.Text.Replace("'", "''") & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' From here the statements come in groups that share one closing string, and
                ' within a group the leading string changes. Keep each text box with its own
                ' leading and closing strings when reordering or adding statements.
                SQL = StringResolver.ResolveString(-896990320) & TextBoxControl08.Text.Replace("'", "''") & StringResolver.ResolveString(-896990451)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & TextBoxControl09.Text.Replace("'", "''") & StringResolver.ResolveString(-896990451)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & TextBoxControl10.Text.Replace("'", "''") & StringResolver.ResolveString(-896990430)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & TextBoxControl11.Text.Replace("'", "''") & StringResolver.ResolveString(-896990430)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & GetTextBox11.Text.Replace("'", "''") & StringResolver.ResolveString(-896990397)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & GetTextBox12.Text.Replace("'", "''") & StringResolver.ResolveString(-896990397)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & GetTextBox13.Text.Replace("'", "''") & StringResolver.ResolveString(-896990367)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & GetTextBox14.Text.Replace("'", "''") & StringResolver.ResolveString(-896990367)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & GetTextBox15.Text.Replace("'", "''") & StringResolver.ResolveString(-896991100)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & GetTextBox16.Text.Replace("'", "''") & StringResolver.ResolveString(-896991100)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991069) & GetComboBox1.Text.Replace("'", "''") & StringResolver.ResolveString(-896991100)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & GetTextBox17.Text.Replace("'", "''") & StringResolver.ResolveString(-896991026)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & GetTextBox18.Text.Replace("'", "''") & StringResolver.ResolveString(-896991026)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991069) & GetComboBox2.Text.Replace("'", "''") & StringResolver.ResolveString(-896991026)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990320) & GetTextBox19.Text.Replace("'", "''") & StringResolver.ResolveString(-896991211)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990273) & GetTextBox20.Text.Replace("'", "''") & StringResolver.ResolveString(-896991211)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991069) & GetTextBox21.Text.Replace("'", "''") & StringResolver.ResolveString(-896991211)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' The folder picked in BrowseFolder lands in this text box, as does anything typed
                ' by hand.
                SQL = StringResolver.ResolveString(-896990235) & TextBoxControl06.Text.Replace("'", "''") & StringResolver.ResolveString(-896991222)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' The Boolean Checked value is concatenated as the text "True" or "False". It
                ' needs no quote doubling because that text never holds an apostrophe.
                SQL = StringResolver.ResolveString(-896991191) & CheckBoxControl03.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991116) & CheckBoxControl02.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990819) & CheckBoxControl01.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990812) & CheckBoxControl12.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990769) & CheckBoxControl13.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990954) & CheckBoxControl14.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990914) & GetCb1und1.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896990905) & GetCbverschiedene1.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991596) & GetCbverschiedene2.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991579) & GetCbeigener.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' Stored as typed. The checks above ensure it only has text when at least one of
                ' boxes 04, 05, 07 or 06 is checked.
                SQL = StringResolver.ResolveString(-896991540) & TextBoxControl07.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991722) & CheckBoxControl04.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991683) & CheckBoxControl05.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991656) & CheckBoxControl07.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991642) & CheckBoxControl06.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991347) & CheckBoxControl08.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991320) & NumericInputControl01.Value & StringResolver.ResolveString(-896991233)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991468)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                ' The version flags end with a different closing string from the flags above. Use
                ' that closing string when adding another provider's version box.
                SQL = StringResolver.ResolveString(-896991476) & GetCbftpversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991398) & CheckBoxControl09.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992100) & GetCblokalversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992044) & GetCbcloudmeversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992018) & GetCbtonlineversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992224) & GetCbstratoversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992133) & GetCb1u1version.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991823) & GetCbverschiedene1version.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991759) & GetCbverschiedene2version.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991951) & GetCbeigenerversion.Checked & StringResolver.ResolveString(-896959271)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896991925) & CheckBoxControl10.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992609) & GetTbemail.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992600) & GetCbsms.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992526) & TextBoxControl12.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992766) & GetTbsmsbenutzer.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                SQL = StringResolver.ResolveString(-896992676) & GetTbsmspasswort.Text.Replace("'", "''") & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(SQL, accessConnection)
                cmd.ExecuteNonQuery()
                accessConnection.Close()
            Catch ex As Exception
                ' A failed statement is reported by appending its SQL text to Form1.BdsNachricht,
                ' not in a message box. Execution then falls through to Close, so the dialog
                ' closes even after a database error. The validation exits above are different:
                ' they keep it open.
                Form1.BdsNachricht.AppendText(SQL + StringResolver.ResolveString(-896957886) + ex.Message)
            End Try
        Catch ex As Exception
            ' Only the connection setup at the top can land here, because the inner Try catches
            ' everything after Open. Nothing has been written at that point, and the dialog still
            ' closes.
            MsgBox(ex.Message)
        End Try
        Application.DoEvents()
        Close()
    End Sub

    ''' <summary>
    ''' Takes MouseEventArgs, so it matches a mouse-event handler signature rather than a plain
    ''' Click. Cancelling the dialog leaves TextBoxControl06 as it was.
    ''' </summary>
    Private Sub BrowseFolder(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim JR As String = String.Empty
        Dim geweit As New FolderBrowserDialog
        geweit.Description = StringResolver.ResolveString(-896992658)
        Dim dr As DialogResult = geweit.ShowDialog(Me)
        If dr = DialogResult.OK Then
            JR = geweit.SelectedPath
            TextBoxControl06.Text = JR
        End If
    End Sub
End Class
