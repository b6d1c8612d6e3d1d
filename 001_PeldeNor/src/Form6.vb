' Drives a three-step settings wizard. The Next and Back handlers switch between SecondListPanel,
' SecondEntryPanel and ThirdOptionsPanel, and they mark the active step by enlarging one of three
' header labels. The start button checks the entries, writes them into the local SQL Server
' Compact database in three separate connection phases, and then restarts the application. The
' load handler reads a value from the Datenbankschutz table and uses it to choose between two
' caption sets for every panel. All SQL is built as text from resolved fixed parts, and user text
' is passed through SqlQuote before it is inserted.
Imports System.Data.SqlServerCe
Public Class Form6
    ''' <summary>
    ''' Path of the database file in the application's base directory. The start handler builds all
    ''' its connection strings from this field, while the load handler builds the same path inline
    ''' instead of reading it.
    ''' </summary>
    Public datenbankpfad As String = AppDomain.CurrentDomain.BaseDirectory & "Datenbank.sdf"

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil. It adds no surrounding quotes itself. Nothing is returned unchanged,
    ''' and VB string concatenation then treats it as empty text.
    ''' </summary>
    Private Shared Function SqlQuote(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Advances the wizard one step. The current step is read from which panel is visible, tested
    ''' in order: from the list step it moves to the entry step, and from the entry step to the
    ''' options step. On the options step neither test matches and the click does nothing. The
    ''' 26-point bold label marks the active step: HeaderLabel for the list, SubHeaderLabel for
    ''' entry and SeparatorLabel for options.
    ''' </summary>
    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        'Weiterbutton
        If SecondListPanel.Visible = True Then

            ' All three panels are set explicitly so that exactly one is visible, which is what
            ' both navigation handlers rely on when they detect the current step.
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14, FontStyle.Regular)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14, FontStyle.Regular)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26, FontStyle.Bold)

            BackButton.Enabled = True
            ' When the entry step opens, Next is disabled rather than hidden, and Back becomes
            ' usable.
            NextButton.Enabled = False
            BackButton.Visible = True
        ElseIf SecondEntryPanel.Visible = True Then

            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = False
            ThirdOptionsPanel.Visible = True
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14, FontStyle.Regular)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 26, FontStyle.Bold)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14, FontStyle.Regular)
            BackButton.Enabled = True
            BackButton.Visible = True
            ' On the last step Next is hidden and StartBackupButton is shown in its place.
            NextButton.Visible = False
            StartBackupButton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Moves one step back, mirroring the Next handler: the entry step returns to the list step,
    ''' and the options step returns to the entry step. The visible-panel tests run in order and the
    ''' list step matches neither, so Back does nothing there.
    ''' </summary>
    Private Sub BackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click
        'zurückbutton
        If SecondEntryPanel.Visible = True Then
            ' This branch only resets the panels and the three fonts to the list step's layout;
            ' the button states are left as they were, so Back stays visible on the list step.
            SecondListPanel.Visible = True
            SecondEntryPanel.Visible = False
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26, FontStyle.Bold)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14, FontStyle.Regular)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14, FontStyle.Regular)
        ElseIf ThirdOptionsPanel.Visible = True Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14, FontStyle.Regular)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26, FontStyle.Bold)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14, FontStyle.Regular)

            ' Returning to the entry step shows Next again and hides the start button, undoing
            ' what the forward move to the options step changed.
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Checks the wizard input and, when every check passes, saves it in three database phases and
    ''' restarts the application. Each failed check puts the wizard back on the entry step, may
    ''' select the tab that holds the missing field, shows a resolved message and exits. Only the
    ''' first failing check is therefore reported, and the password rules come before any
    ''' tab-specific field.
    ''' </summary>
    Private Sub StartBackupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartBackupButton.Click
        ' And binds tighter than Or in VB, so this reads as (DropboxCheck and empty password) or
        ' (FtpCheck and empty password) and so on. It fails when any of the ten target checkboxes
        ' is ticked while PasswordBox is empty. And and Or do not short-circuit, so every operand
        ' is evaluated.
        If SecondEntryPanel.DropboxCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.FtpCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.LocalCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.CloudMeCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.OnlineCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.StratoCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.EundeCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.MiscCheck1.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.MiscCheck2.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.OwnCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Then

            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            ' These fonts are built without a style argument, which gives a regular style, so the
            ' 26-point SubHeaderLabel here is not bold as it is after the Next and Back handlers.
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            ' Messages are resolved through StringResolver by numeric identifier, and each failing
            ' check uses its own identifier.
            MsgBox(StringResolver.ResolveString(-896989904))
            Exit Sub
        End If
        ' The same pattern applies to the four cipher checkboxes: ticking any of them requires a
        ' non-empty PasswordBox.
        If SecondEntryPanel.RijndaelCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.DesCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.TripleDesCheck.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Or SecondEntryPanel.Rc2Check.Checked = True And SecondEntryPanel.PasswordBox.Text = String.Empty Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            MsgBox(StringResolver.ResolveString(-896989878))
            Exit Sub
        End If

        Dim cmd2 As SqlCeCommand
        Dim i As Integer = 0
        ' CInt(True) is -1 in VB and CInt(False) is 0, so i ends at 0 when no cipher is ticked and
        ' below zero otherwise. For example, with Rijndael and DES ticked, i is -2. Only the test
        ' against 0 below uses this value.
        i = i + CInt(SecondEntryPanel.RijndaelCheck.Checked) + CInt(SecondEntryPanel.DesCheck.Checked) + CInt(SecondEntryPanel.TripleDesCheck.Checked) + CInt(SecondEntryPanel.Rc2Check.Checked)
        Application.DoEvents()

        ' VB compares a Nothing string as equal to an empty string, so this fires when a password
        ' was typed but no cipher is ticked. Together with the cipher check above, a password
        ' without a cipher and a cipher without a password are both rejected.
        If Not (SecondEntryPanel.PasswordBox.Text = Nothing) And i = 0 Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            MsgBox(StringResolver.ResolveString(-896990705))
            Exit Sub
        End If
        ' Each remaining check pairs an enabling checkbox with the fields it requires, and it
        ' selects that field's tab before the message so the user lands on the missing input. Here
        ' CheckBox3 needs TextBox6, which is on TabPage3.
        If SecondEntryPanel.CheckBox3.Checked = True And SecondEntryPanel.TextBox6.Text = Nothing Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            SecondEntryPanel.TabControl1.SelectedTab = SecondEntryPanel.TabPage3
            MsgBox(StringResolver.ResolveString(-896994718))
            Exit Sub
        End If
        ' AndAlso skips the field test when CheckBox1 is clear. Inside the parentheses, any one of
        ' TextBox1 to TextBox4 being empty is enough to fail.
        If SecondEntryPanel.CheckBox1.Checked = True AndAlso (SecondEntryPanel.TextBox1.Text = String.Empty Or SecondEntryPanel.TextBox2.Text = String.Empty Or SecondEntryPanel.TextBox3.Text = String.Empty Or SecondEntryPanel.TextBox4.Text = String.Empty) Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            SecondEntryPanel.TabControl1.SelectedTab = SecondEntryPanel.TabPage1
            MsgBox(StringResolver.ResolveString(-896994340))
            Exit Sub
        End If
        ' CheckBox5 requires TextBox9 and TextBox10 on TabPage5. The checks for CheckBox4,
        ' CheckBox6 and CheckBox7 below follow the same two-field pattern, each with its own tab.
        If SecondEntryPanel.CheckBox5.Checked = True AndAlso (SecondEntryPanel.TextBox9.Text = String.Empty Or SecondEntryPanel.TextBox10.Text = String.Empty) Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            SecondEntryPanel.TabControl1.SelectedTab = SecondEntryPanel.TabPage5
            MsgBox(StringResolver.ResolveString(-896994535))
            Exit Sub
        End If
        If SecondEntryPanel.CheckBox4.Checked = True AndAlso (SecondEntryPanel.TextBox7.Text = String.Empty Or SecondEntryPanel.TextBox8.Text = String.Empty) Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            SecondEntryPanel.TabControl1.SelectedTab = SecondEntryPanel.TabPage4
            MsgBox(StringResolver.ResolveString(-896994481))
            Exit Sub
        End If
        If SecondEntryPanel.CheckBox6.Checked = True AndAlso (SecondEntryPanel.TextBox11.Text = String.Empty Or SecondEntryPanel.TextBox12.Text = String.Empty) Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            SecondEntryPanel.TabControl1.SelectedTab = SecondEntryPanel.TabPage6
            MsgBox(StringResolver.ResolveString(-896995197))
            Exit Sub
        End If
        If SecondEntryPanel.CheckBox7.Checked = True AndAlso (SecondEntryPanel.TextBox13.Text = String.Empty Or SecondEntryPanel.TextBox14.Text = String.Empty) Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            SecondEntryPanel.TabControl1.SelectedTab = SecondEntryPanel.TabPage7
            MsgBox(StringResolver.ResolveString(-896995124))
            Exit Sub
        End If
        ' CheckBox8 and CheckBox9 also require their combo box text, so an empty ComboBox1 or
        ' ComboBox2 fails these checks.
        If SecondEntryPanel.CheckBox8.Checked = True AndAlso (SecondEntryPanel.TextBox15.Text = String.Empty Or SecondEntryPanel.TextBox16.Text = String.Empty Or SecondEntryPanel.ComboBox1.Text = String.Empty) Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            SecondEntryPanel.TabControl1.SelectedTab = SecondEntryPanel.TabPage8
            MsgBox(StringResolver.ResolveString(-896995324))
            Exit Sub
        End If
        If SecondEntryPanel.CheckBox9.Checked = True AndAlso (SecondEntryPanel.TextBox17.Text = String.Empty Or SecondEntryPanel.TextBox18.Text = String.Empty Or SecondEntryPanel.ComboBox2.Text = String.Empty) Then
            SecondListPanel.Visible = False
            SecondEntryPanel.Visible = True
            ThirdOptionsPanel.Visible = False
            HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26)
            SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14)
            BackButton.Visible = True
            NextButton.Visible = True
            StartBackupButton.Visible = False
            SecondEntryPanel.TabControl1.SelectedTab = SecondEntryPanel.TabPage9
            MsgBox(StringResolver.ResolveString(-896995255))
            Exit Sub
        End If

        Dim dbpwd As String
        dbpwd = SecondEntryPanel.TextBox6.Text

        Dim cmd As New SqlCeCommand

        Dim sqlcmd As String = String.Empty

        'SQl Datenbank oeffnen
        Dim SDRConnection As New SqlCeConnection

        ' The connection string appends a resolved suffix to the data source. The folder phase
        ' uses the same suffix again, while the startup phase uses a different one. Open runs
        ' before the Try, so a failure to open leaves this handler with an unhandled exception.
        SDRConnection = New SqlCeConnection("Data Source=" & datenbankpfad & StringResolver.ResolveString(-896963349))

        SDRConnection.Open()

        ' The inner Try reports a failed statement, together with its SQL text, to
        ' Form1.RichTextBox1 and in a message box; the outer Try catches anything the inner
        ' handler itself throws. There is no transaction, so statements already executed stay in
        ' effect when a later one fails. The remaining statements in this block are skipped, but
        ' the handler still goes on to the folder and startup phases.
        Try
            Try

                ' Each statement is a resolved leading part, one quoted field value and a resolved
                ' trailing part. TextBox1 to TextBox5 share one trailing part. Further on, fields
                ' that are checked together share a trailing part each, such as TextBox7 and
                ' TextBox8, or TextBox15, TextBox16 and ComboBox1, while a few leading parts recur
                ' across those groups.
                sqlcmd = StringResolver.ResolveString(-896990638) & SqlQuote(SecondEntryPanel.TextBox1.Text) & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990320) & SqlQuote(SecondEntryPanel.TextBox2.Text) & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990273) & SqlQuote(SecondEntryPanel.TextBox3.Text) & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990246) & SqlQuote(SecondEntryPanel.TextBox4.Text) & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' TextBox5 is written with the same trailing part as TextBox1 to TextBox4, but it
                ' is not among the fields CheckBox1 requires, so it may be stored empty.
                sqlcmd = StringResolver.ResolveString(-896990235) & SqlQuote(SecondEntryPanel.TextBox5.Text) & StringResolver.ResolveString(-896990593)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' TextBox6 is the field CheckBox3 requires. It is written with the same leading
                ' part as TextBox2 but with a trailing part of its own.
                sqlcmd = StringResolver.ResolveString(-896990320) & SqlQuote(SecondEntryPanel.TextBox6.Text) & StringResolver.ResolveString(-896991222)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990320) & SqlQuote(SecondEntryPanel.TextBox7.Text) & StringResolver.ResolveString(-896990451)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990273) & SqlQuote(SecondEntryPanel.TextBox8.Text) & StringResolver.ResolveString(-896990451)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990320) & SqlQuote(SecondEntryPanel.TextBox9.Text) & StringResolver.ResolveString(-896990430)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990273) & SqlQuote(SecondEntryPanel.TextBox10.Text) & StringResolver.ResolveString(-896990430)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990320) & SqlQuote(SecondEntryPanel.TextBox11.Text) & StringResolver.ResolveString(-896990397)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990273) & SqlQuote(SecondEntryPanel.TextBox12.Text) & StringResolver.ResolveString(-896990397)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990320) & SqlQuote(SecondEntryPanel.TextBox13.Text) & StringResolver.ResolveString(-896990367)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990273) & SqlQuote(SecondEntryPanel.TextBox14.Text) & StringResolver.ResolveString(-896990367)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990320) & SqlQuote(SecondEntryPanel.TextBox15.Text) & StringResolver.ResolveString(-896991100)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990273) & SqlQuote(SecondEntryPanel.TextBox16.Text) & StringResolver.ResolveString(-896991100)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' ComboBox1's text gets its own leading part but the same trailing part as
                ' TextBox15 and TextBox16. ComboBox2 is handled the same way alongside TextBox17
                ' and TextBox18.
                sqlcmd = StringResolver.ResolveString(-896991069) & SqlQuote(SecondEntryPanel.ComboBox1.Text) & StringResolver.ResolveString(-896991100)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990320) & SqlQuote(SecondEntryPanel.TextBox17.Text) & StringResolver.ResolveString(-896991026)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990273) & SqlQuote(SecondEntryPanel.TextBox18.Text) & StringResolver.ResolveString(-896991026)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896991069) & SqlQuote(SecondEntryPanel.ComboBox2.Text) & StringResolver.ResolveString(-896991026)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' TextBox19 to TextBox21 are stored even though none of the checks above covers
                ' them.
                sqlcmd = StringResolver.ResolveString(-896990320) & SqlQuote(SecondEntryPanel.TextBox19.Text) & StringResolver.ResolveString(-896991211)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990273) & SqlQuote(SecondEntryPanel.TextBox20.Text) & StringResolver.ResolveString(-896991211)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896991069) & SqlQuote(SecondEntryPanel.TextBox21.Text) & StringResolver.ResolveString(-896991211)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' Boolean values are not quoted: VB's & operator turns them into the text True or
                ' False, which is placed between the fixed parts as it is.
                sqlcmd = StringResolver.ResolveString(-896991191) & SecondEntryPanel.FtpCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896991116) & SecondEntryPanel.LocalCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990819) & SecondEntryPanel.DropboxCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990812) & SecondEntryPanel.CloudMeCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990769) & SecondEntryPanel.OnlineCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' The five statements from here on use identical leading and trailing parts and
                ' differ only in which checkbox state is inserted.
                sqlcmd = StringResolver.ResolveString(-896990954) & SecondEntryPanel.StratoCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990954) & SecondEntryPanel.EundeCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990954) & SecondEntryPanel.MiscCheck1.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990954) & SecondEntryPanel.MiscCheck2.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896990954) & SecondEntryPanel.OwnCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' The password text is quoted like the other fields and stored in the same phase
                ' as the cipher flags that follow.
                sqlcmd = StringResolver.ResolveString(-896991540) & SqlQuote(SecondEntryPanel.PasswordBox.Text) & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' The four cipher flags and ZipCheck are stored as True or False text. The cipher
                ' check above ensures that at least one cipher flag is True whenever a non-empty
                ' password was stored.
                sqlcmd = StringResolver.ResolveString(-896991722) & SecondEntryPanel.RijndaelCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896991683) & SecondEntryPanel.DesCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896991656) & SecondEntryPanel.TripleDesCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896991642) & SecondEntryPanel.Rc2Check.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                sqlcmd = StringResolver.ResolveString(-896991347) & SecondEntryPanel.ZipCheck.Checked & StringResolver.ResolveString(-896958521)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' LimitNumeric.Value is a Decimal. It is concatenated unquoted using VB's
                ' conversion to text, so for example a value of 5 gives 5.
                sqlcmd = StringResolver.ResolveString(-896991320) & SecondListPanel.LimitNumeric.Value & StringResolver.ResolveString(-896991233)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()

                ' Closing here and in each catch ends this phase. The folder phase then opens a
                ' new connection on the same data source.
                SDRConnection.Close()
            Catch ex As Exception
                Form1.RichTextBox1.AppendText(sqlcmd & " " & ex.Message)
                MsgBox(sqlcmd & " " & ex.Message)
                SDRConnection.Close()
            End Try

        Catch ex As Exception
            MsgBox(ex.Message)
            SDRConnection.Close()
        End Try
        ' Application.DoEvents processes pending window messages so the form can repaint between
        ' the database phases.
        Application.DoEvents()

        SDRConnection = New SqlCeConnection("Data Source=" & datenbankpfad & StringResolver.ResolveString(-896963349))

        SDRConnection.Open()

        Try
            ' A fixed statement runs before the per-folder statements, and any error it raises is
            ' ignored, so the folder phase goes on even when it fails.
            sqlcmd = StringResolver.ResolveString(-896994894)
            cmd = New SqlCeCommand(sqlcmd, SDRConnection)
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' The loop reuses i, whose earlier value is no longer needed after the cipher check. Each
        ' folder entry is quoted into its own statement, and a failure for one entry is ignored so
        ' the rest are still written. With an empty list the range 0 To -1 runs no iterations.
        For i = 0 To SecondListPanel.FolderList.Items.Count - 1 Step 1

            Try
                sqlcmd = StringResolver.ResolveString(-896957434) & SqlQuote(SecondListPanel.FolderList.Items.Item(i).ToString) & StringResolver.ResolveString(-896957394)
                cmd = New SqlCeCommand(sqlcmd, SDRConnection)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        Next
        ' The folder connection is closed before the startup phase opens its own.
        SDRConnection.Close()

        ' The startup phase uses a connection string with a different resolved suffix from the two
        ' earlier phases.
        Dim SDRConnection4 As New SqlCeConnection("Data Source=" & datenbankpfad & StringResolver.ResolveString(-896956456))

        SDRConnection4.Open()

        ' StartHiddenCheck and CurrentUserCheck each choose one of two fixed statements, so
        ' exactly one statement runs per option. AllUsersCheck is not read here. Errors in these
        ' statements are shown but do not stop the phase.
        If ThirdOptionsPanel.StartHiddenCheck.Checked = True Then

            Try
                sqlcmd = StringResolver.ResolveString(-896993563)
                cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
                cmd2.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            Try
                sqlcmd = StringResolver.ResolveString(-896993729)
                cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
                cmd2.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If

        If ThirdOptionsPanel.CurrentUserCheck.Checked = True Then

            Try
                sqlcmd = StringResolver.ResolveString(-896992919)
                cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
                cmd2.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            Try
                sqlcmd = StringResolver.ResolveString(-896993629)
                cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
                cmd2.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If

        ' The ten SecondEntryPanel checkbox states are written with one shared trailing part. A
        ' single Try covers all of them and its catch is empty, so the first failure silently
        ' skips the rest.
        Try
            sqlcmd = StringResolver.ResolveString(-896956986) & SecondEntryPanel.CheckBox3.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()
            sqlcmd = StringResolver.ResolveString(-896957180) & SecondEntryPanel.CheckBox1.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()
            sqlcmd = StringResolver.ResolveString(-896957152) & SecondEntryPanel.CheckBox2.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()
            sqlcmd = StringResolver.ResolveString(-896957112) & SecondEntryPanel.CheckBox4.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()
            sqlcmd = StringResolver.ResolveString(-896957808) & SecondEntryPanel.CheckBox5.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()
            sqlcmd = StringResolver.ResolveString(-896994901) & SecondEntryPanel.CheckBox6.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()
            sqlcmd = StringResolver.ResolveString(-896994832) & SecondEntryPanel.CheckBox7.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()
            sqlcmd = StringResolver.ResolveString(-896995042) & SecondEntryPanel.CheckBox8.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()
            sqlcmd = StringResolver.ResolveString(-896995028) & SecondEntryPanel.CheckBox9.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()
            sqlcmd = StringResolver.ResolveString(-896994958) & SecondEntryPanel.CheckBox10.Checked & StringResolver.ResolveString(-896956948)
            cmd2 = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd2.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' The connection is closed before Application.Restart, which shuts the application down
        ' and starts a new instance.
        SDRConnection4.Close()
        Application.DoEvents()
        Application.Restart()
    End Sub

    ''' <summary>
    ''' Chooses the caption set for all three panels from the Datenbankschutz table. Reading the
    ''' table and assigning the captions are separate steps, so a read failure only shows a message
    ''' and the form still gets captions.
    ''' </summary>
    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sdrumsteller As Boolean = False


        Dim SDRConnection4 As New SqlCeConnection("Data Source=" & System.AppDomain.CurrentDomain.BaseDirectory & "Datenbank.sdf" & ";Password='' ;Persist Security Info=True;")


        Dim myreader As SqlCeDataReader
        Dim newid As Integer = 0
        Dim sqlcmd As String

        Dim cmd As SqlCeCommand

        Try

            SDRConnection4.Open()


            ' Only the rows returned by ExecuteReader below feed newid.
            sqlcmd = "SELECT * FROM Datenbankschutz"
            cmd = New SqlCeCommand(sqlcmd, SDRConnection4)
            cmd.ExecuteNonQuery()


            myreader = cmd.ExecuteReader
            ' Every row with a non-null DBSp overwrites newid, so the last such row decides. With
            ' no rows, only null values, or a read error, newid stays 0. A DBSp of 1, for example,
            ' selects the second caption set.
            While myreader.Read
                If Not IsDBNull(myreader("DBSp")) Then
                    newid = CInt(myreader("DBSp"))

                End If
            End While
            ' The reader is closed before its connection so the connection can be closed.
            myreader.Close()

            SDRConnection4.Close()

        Catch ex As Exception
            ' A failure is only reported. newid keeps its value, so the first caption set is used
            ' unless rows were read before the error.
            MsgBox(ex.Message)
        End Try


        ' A newid of 0 selects the first caption set, where the three wizard buttons and
        ' DeleteItem get German literals. Any other value selects the second set, where every
        ' caption is resolved.
        If newid = 0 Then
            BackButton.Text = "< Zurück"
            NextButton.Text = "Weiter >"
            StartBackupButton.Text = "Wiederherstellung beginnen"

            ' The panels expose their child controls, so the form sets their captions directly
            ' from here.
            SecondListPanel.HeaderLabel.Text = StringResolver.ResolveString(-896984227)
            SecondListPanel.FoldersGroup.Text = StringResolver.ResolveString(-896984958)
            SecondListPanel.Label3.Text = StringResolver.ResolveString(-896984841)
            SecondListPanel.Label4.Text = StringResolver.ResolveString(-896985052)
            SecondListPanel.NoteLabel.Text = StringResolver.ResolveString(-896985017)
            SecondListPanel.LimitGroup.Text = StringResolver.ResolveString(-896984619)
            SecondListPanel.LimitLabel.Text = StringResolver.ResolveString(-896964181)
            SecondListPanel.DescriptionLabel.Text = StringResolver.ResolveString(-896982120)
            SecondListPanel.DeleteItem.Text = "Löschen"

            SecondEntryPanel.Label1.Text = StringResolver.ResolveString(-896984793)
            SecondEntryPanel.CheckBox3.Text = StringResolver.ResolveString(-896984758)
            ' CheckBox8, MiscCheck1 and TabPage8 receive one resolved text, as do CheckBox9,
            ' MiscCheck2 and TabPage9, and also CheckBox10 and OwnCheck, so matching checkboxes
            ' and tabs carry the same caption.
            SecondEntryPanel.CheckBox8.Text = StringResolver.ResolveString(-896981073)
            SecondEntryPanel.CheckBox9.Text = StringResolver.ResolveString(-896981051)
            SecondEntryPanel.CheckBox10.Text = StringResolver.ResolveString(-896949628)
            ' Label3, Label5, Label22, Label25, Label28, Label31, Label33 and Label35 all receive
            ' one resolved text, and their partners Label4, Label6, Label24, Label29, Label30,
            ' Label32, Label34 and Label36 receive another, so each tab shows the same pair of
            ' field captions.
            SecondEntryPanel.Label3.Text = StringResolver.ResolveString(-896981143)
            SecondEntryPanel.Label4.Text = StringResolver.ResolveString(-896981883)
            SecondEntryPanel.Label9.Text = StringResolver.ResolveString(-896985414)
            SecondEntryPanel.Label15.Text = StringResolver.ResolveString(-896985429)
            SecondEntryPanel.Label16.Text = StringResolver.ResolveString(-896985381)
            SecondEntryPanel.Button3.Text = StringResolver.ResolveString(-896985397)
            SecondEntryPanel.Button2.Text = StringResolver.ResolveString(-896985572)
            SecondEntryPanel.Label7.Text = StringResolver.ResolveString(-896985552)
            ' Label23 shares Label9's text, just as Label38 shares Label40's text further down.
            SecondEntryPanel.Label23.Text = StringResolver.ResolveString(-896985414)
            SecondEntryPanel.Label8.Text = StringResolver.ResolveString(-896985563)
            SecondEntryPanel.TabPage3.Text = StringResolver.ResolveString(-896985194)
            SecondEntryPanel.Label5.Text = StringResolver.ResolveString(-896981143)
            SecondEntryPanel.Label6.Text = StringResolver.ResolveString(-896981883)
            SecondEntryPanel.Label28.Text = StringResolver.ResolveString(-896981143)
            SecondEntryPanel.Label29.Text = StringResolver.ResolveString(-896981883)
            SecondEntryPanel.Label22.Text = StringResolver.ResolveString(-896981143)
            SecondEntryPanel.Label24.Text = StringResolver.ResolveString(-896981883)
            SecondEntryPanel.Label25.Text = StringResolver.ResolveString(-896981143)
            SecondEntryPanel.Label30.Text = StringResolver.ResolveString(-896981883)
            SecondEntryPanel.Label31.Text = StringResolver.ResolveString(-896981143)
            SecondEntryPanel.Label32.Text = StringResolver.ResolveString(-896981883)
            SecondEntryPanel.Label40.Text = StringResolver.ResolveString(-896985205)
            SecondEntryPanel.TabPage8.Text = StringResolver.ResolveString(-896981073)
            SecondEntryPanel.Label33.Text = StringResolver.ResolveString(-896981143)
            SecondEntryPanel.Label34.Text = StringResolver.ResolveString(-896981883)
            SecondEntryPanel.Label38.Text = StringResolver.ResolveString(-896985205)
            SecondEntryPanel.TabPage9.Text = StringResolver.ResolveString(-896981051)
            SecondEntryPanel.TabPage10.Text = StringResolver.ResolveString(-896985157)
            SecondEntryPanel.Label35.Text = StringResolver.ResolveString(-896981143)
            SecondEntryPanel.Label36.Text = StringResolver.ResolveString(-896981883)
            SecondEntryPanel.GroupBox4.Text = StringResolver.ResolveString(-896979039)
            SecondEntryPanel.LocalCheck.Text = StringResolver.ResolveString(-896978999)
            SecondEntryPanel.MiscCheck1.Text = StringResolver.ResolveString(-896981073)
            SecondEntryPanel.MiscCheck2.Text = StringResolver.ResolveString(-896981051)
            SecondEntryPanel.OwnCheck.Text = StringResolver.ResolveString(-896949628)
            SecondEntryPanel.Label21.Text = StringResolver.ResolveString(-896982557)
            SecondEntryPanel.Label19.Text = StringResolver.ResolveString(-896985122)
            SecondEntryPanel.GroupBox1.Text = StringResolver.ResolveString(-896985103)
            SecondEntryPanel.ZipCheck.Text = StringResolver.ResolveString(-896982348)

            ' ThirdOptionsPanel gets its title, group and three checkbox captions. AllUsersCheck
            ' is captioned here, although the start handler only reads StartHiddenCheck and
            ' CurrentUserCheck.
            ThirdOptionsPanel.TitleLabel.Text = StringResolver.ResolveString(-896985293)
            ThirdOptionsPanel.StartupGroup.Text = StringResolver.ResolveString(-896983025)
            ThirdOptionsPanel.AllUsersCheck.Text = StringResolver.ResolveString(-896982982)
            ThirdOptionsPanel.StartHiddenCheck.Text = StringResolver.ResolveString(-896982935)
            ThirdOptionsPanel.CurrentUserCheck.Text = StringResolver.ResolveString(-896982976)

        Else
            ' The second set covers the same controls in the same order as the first branch, each
            ' with a resolved text of its own. The sharing pattern among labels, checkboxes and
            ' tabs stays the same.
            BackButton.Text = StringResolver.ResolveString(-896978736)
            NextButton.Text = StringResolver.ResolveString(-896978747)
            StartBackupButton.Text = StringResolver.ResolveString(-896978738)

            SecondListPanel.HeaderLabel.Text = StringResolver.ResolveString(-896978705)
            SecondListPanel.FoldersGroup.Text = StringResolver.ResolveString(-896978904)
            SecondListPanel.Label3.Text = StringResolver.ResolveString(-896978833)
            SecondListPanel.Label4.Text = StringResolver.ResolveString(-896978498)
            SecondListPanel.NoteLabel.Text = StringResolver.ResolveString(-896978478)
            SecondListPanel.LimitGroup.Text = StringResolver.ResolveString(-896978637)
            SecondListPanel.LimitLabel.Text = StringResolver.ResolveString(-896979304)
            SecondListPanel.DescriptionLabel.Text = StringResolver.ResolveString(-896976796)
            SecondListPanel.DeleteItem.Text = StringResolver.ResolveString(-896975541)

            SecondEntryPanel.Label1.Text = StringResolver.ResolveString(-896979314)
            SecondEntryPanel.CheckBox3.Text = StringResolver.ResolveString(-896979236)
            SecondEntryPanel.CheckBox8.Text = StringResolver.ResolveString(-896974852)
            SecondEntryPanel.CheckBox9.Text = StringResolver.ResolveString(-896974865)
            SecondEntryPanel.CheckBox10.Text = StringResolver.ResolveString(-896975074)
            SecondEntryPanel.Label3.Text = StringResolver.ResolveString(-896976202)
            SecondEntryPanel.Label4.Text = StringResolver.ResolveString(-896976218)
            SecondEntryPanel.Label9.Text = StringResolver.ResolveString(-896979436)
            SecondEntryPanel.Label15.Text = StringResolver.ResolveString(-896979430)
            SecondEntryPanel.Label16.Text = StringResolver.ResolveString(-896979447)
            SecondEntryPanel.Button3.Text = StringResolver.ResolveString(-896979396)
            SecondEntryPanel.Button2.Text = StringResolver.ResolveString(-896976150)
            SecondEntryPanel.Label7.Text = StringResolver.ResolveString(-896979362)
            SecondEntryPanel.Label23.Text = StringResolver.ResolveString(-896979436)
            SecondEntryPanel.Label8.Text = StringResolver.ResolveString(-896979389)
            SecondEntryPanel.TabPage3.Text = StringResolver.ResolveString(-896975453)
            SecondEntryPanel.Label5.Text = StringResolver.ResolveString(-896976202)
            SecondEntryPanel.Label6.Text = StringResolver.ResolveString(-896976218)
            SecondEntryPanel.Label28.Text = StringResolver.ResolveString(-896976202)
            SecondEntryPanel.Label29.Text = StringResolver.ResolveString(-896976218)
            SecondEntryPanel.Label22.Text = StringResolver.ResolveString(-896976202)
            SecondEntryPanel.Label24.Text = StringResolver.ResolveString(-896976218)
            SecondEntryPanel.Label25.Text = StringResolver.ResolveString(-896976202)
            SecondEntryPanel.Label30.Text = StringResolver.ResolveString(-896976218)
            SecondEntryPanel.Label31.Text = StringResolver.ResolveString(-896976202)
            SecondEntryPanel.Label32.Text = StringResolver.ResolveString(-896976218)
            SecondEntryPanel.Label40.Text = StringResolver.ResolveString(-896979042)
            SecondEntryPanel.TabPage8.Text = StringResolver.ResolveString(-896974852)
            SecondEntryPanel.Label33.Text = StringResolver.ResolveString(-896976202)
            SecondEntryPanel.Label34.Text = StringResolver.ResolveString(-896976218)
            SecondEntryPanel.Label38.Text = StringResolver.ResolveString(-896979042)
            SecondEntryPanel.TabPage9.Text = StringResolver.ResolveString(-896974865)
            SecondEntryPanel.TabPage10.Text = StringResolver.ResolveString(-896979058)
            SecondEntryPanel.Label35.Text = StringResolver.ResolveString(-896976202)
            SecondEntryPanel.Label36.Text = StringResolver.ResolveString(-896976218)
            ' GroupBox4 and LocalCheck resolve the same identifiers in both branches, so their
            ' captions do not depend on newid.
            SecondEntryPanel.GroupBox4.Text = StringResolver.ResolveString(-896979039)
            SecondEntryPanel.LocalCheck.Text = StringResolver.ResolveString(-896978999)
            SecondEntryPanel.MiscCheck1.Text = StringResolver.ResolveString(-896974852)
            SecondEntryPanel.MiscCheck2.Text = StringResolver.ResolveString(-896974865)
            SecondEntryPanel.OwnCheck.Text = StringResolver.ResolveString(-896975074)
            SecondEntryPanel.Label21.Text = StringResolver.ResolveString(-896977013)
            SecondEntryPanel.Label19.Text = StringResolver.ResolveString(-896978949)
            SecondEntryPanel.GroupBox1.Text = StringResolver.ResolveString(-896979184)
            SecondEntryPanel.ZipCheck.Text = StringResolver.ResolveString(-896976720)

            ThirdOptionsPanel.TitleLabel.Text = StringResolver.ResolveString(-896979159)
            ThirdOptionsPanel.StartupGroup.Text = StringResolver.ResolveString(-896979131)
            ThirdOptionsPanel.AllUsersCheck.Text = StringResolver.ResolveString(-896979088)
            ThirdOptionsPanel.StartHiddenCheck.Text = StringResolver.ResolveString(-896977364)
            ThirdOptionsPanel.CurrentUserCheck.Text = StringResolver.ResolveString(-896979815)

        End If
    End Sub
End Class
