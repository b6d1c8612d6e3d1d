Imports System.Data.SqlServerCe

''' <summary>
''' Three-step wizard form. ViewPanel is step one, SettingsPanel is step two and SummaryPanel is
''' step three, and the only record of the current step is which panel is Visible. Next and Back
''' move between panels by testing that visibility. Save checks the SettingsPanel fields, writes the
''' choices from all three panels into the SQL CE database at datenbankpfad, then restarts the
''' application. Load reads a number from a second database file and picks one of two caption sets
''' from it.
''' </summary>
Public Class Form7
    ''' <summary>
    ''' Database file used by every connection in SaveButton_Click: the application's base directory
    ''' joined with the file name. BaseDirectory normally ends in a separator, so none is added
    ''' here. The field is Public, so it can be pointed at another file before Save is clicked.
    ''' Form7_Load does not use it and opens swxtemp.dbf instead.
    ''' </summary>
    Public datenbankpfad As String = System.AppDomain.CurrentDomain.BaseDirectory & "SWXDB.dbf"

    ''' <summary>
    ''' Moves one step forward. The SettingsPanel test must come before the ViewPanel test. From
    ''' step two, the first block also hides ViewPanel, so the second block is skipped. From step
    ''' one, only the second block runs, and because it is last, the step-two block cannot also fire
    ''' in the same click. Swapping the two blocks would jump from step one straight to step three.
    ''' </summary>
    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click

        If Me.SettingsPanel.Visible = True Then
            Me.SettingsPanel.Visible = False
            Me.ViewPanel.Visible = False
            Me.SummaryPanel.Visible = True
            ' The three labels act as the step indicator: the one set to 26 points marks the
            ' current step and the others drop to 14 points. StepNumberLabel marks step one,
            ' SeparatorLabel2 step two and SeparatorLabel1 step three. Here SeparatorLabel1
            ' becomes the large one.
            Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular)
            Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
            Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Regular)
            ' On the last step Save replaces Next, and Back stays so the user can return to the
            ' settings.
            Me.BackButton.Visible = True
            Me.SaveButton.Visible = True
            Me.NextButton.Visible = False
        End If

        ' Runs from step one. After a step-two click, the first block has already hidden
        ' ViewPanel, so this block does not run as well.
        If Me.ViewPanel.Visible = True Then
            Me.ViewPanel.Visible = False
            Me.SettingsPanel.Visible = True
            Me.SummaryPanel.Visible = False
            ' Step-two indicator: SeparatorLabel2 at 26 points bold, the other two labels at 14
            ' points.
            Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular)
            Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold)
            Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular)
            Me.BackButton.Visible = True
            ' Next is disabled rather than hidden, so it stays on screen on step two but cannot be
            ' clicked until its Enabled property is set to True again. The other handlers in this
            ' class only change its Visible property.
            Me.NextButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Moves one step back, mirroring NextButton_Click. The SettingsPanel block must run before the
    ''' SummaryPanel block. From step three, only the second block runs and shows SettingsPanel.
    ''' Since that block is last, the step-two block cannot also fire and carry the user on to step
    ''' one in the same click.
    ''' </summary>
    Private Sub BackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click

        If Me.SettingsPanel.Visible = True Then
            Me.SettingsPanel.Visible = False
            Me.ViewPanel.Visible = True
            ' Back is hidden on step one because there is no earlier step; NextButton_Click shows
            ' it again.
            Me.BackButton.Visible = False
            Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Regular)
            Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
            Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular)
        End If

        ' Leaving step three swaps Save back for Next and restores the step-two indicator sizes.
        If Me.SummaryPanel.Visible = True Then
            Me.SettingsPanel.Visible = True
            Me.ViewPanel.Visible = False
            Me.SummaryPanel.Visible = False
            Me.SaveButton.Visible = False
            Me.NextButton.Visible = True
            Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular)
            Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold)
            Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular)
        End If

    End Sub

    ''' <summary>
    ''' Validates the SettingsPanel input in a fixed order and stops at the first failure. Every
    ''' failure resets the wizard to step two, hides Save, shows a message and leaves with Exit Sub,
    ''' so nothing is written. When all checks pass it writes in stages: key/value rows into
    ''' tabelle_auswahl_dateien and tabelle_zeitraeume; a fresh copy of FolderList into
    ''' tabelle_auswahl_dateien2; clean-up of TabelleDateien or TabelleOrdner and of
    ''' TabelleAbweichendeVerbindung; and finally Application.Restart.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        ' And binds tighter than Or in VB, so each line forms its own pair, and both And and Or
        ' evaluate every operand. Every pair shares the empty-password test, so the condition is
        ' true exactly when PasswordTextBox is empty and at least one of these ten checkboxes is
        ' checked. Example: FtpCheckBox checked and PasswordTextBox empty makes that pair True, so
        ' the whole expression is True and the user is sent back.
        If Me.SettingsPanel.DropboxCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.FtpCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.LocalCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.CloudMeCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.OnlineCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.StratoCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.ExtraCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.OtherOptionOneCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.OtherOptionTwoCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.OwnServerCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Then

            ' The same reset of the wizard to step two is repeated in every failure branch. These
            ' Font calls pass no style, so all three labels come out Regular, including
            ' SeparatorLabel2, which the navigation handlers make bold.
            Me.ViewPanel.Visible = False
            Me.SettingsPanel.Visible = True
            Me.SummaryPanel.Visible = False
            Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
            Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
            Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
            Me.BackButton.Visible = True
            Me.NextButton.Visible = True
            Me.SaveButton.Visible = False
            ' Exit Sub after the message keeps any database work from starting; the layout already
            ' points the user at step two.
            MsgBox("Es wurden nicht alle Haken im Reiter 'Zeiträume festlegen' gesetzt!")
            Exit Sub

        ElseIf Me.SettingsPanel.RijndaelCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.DesCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.TdesCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Or
            Me.SettingsPanel.RcloneCheckBox.Checked = True And Me.SettingsPanel.PasswordTextBox.Text = String.Empty Then
            Me.ViewPanel.Visible = False
            Me.SettingsPanel.Visible = True
            Me.SummaryPanel.Visible = False
            Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
            Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
            Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
            Me.BackButton.Visible = True
            Me.NextButton.Visible = True
            Me.SaveButton.Visible = False
            MsgBox("Es wurden nicht alle Haken im Reiter 'Zeiträume festlegen' gesetzt!")
            Exit Sub
        End If

        ' Counts how many of Rijndael, Des, Tdes and Rclone are checked. Together with the
        ' previous test, this ties PasswordTextBox to those four boxes in both directions: a
        ' checked box needs a password, and a password needs at least one checked box.
        Dim count As Integer = 0

        If Me.SettingsPanel.RijndaelCheckBox.Checked = True Then
            count += 1
        End If

        If Me.SettingsPanel.DesCheckBox.Checked = True Then
            count += 1
        End If

        If Me.SettingsPanel.TdesCheckBox.Checked = True Then
            count += 1
        End If

        If Me.SettingsPanel.RcloneCheckBox.Checked = True Then
            count += 1
        End If

        ' DoEvents processes pending window messages before the checks continue, so the form can
        ' repaint; any click queued in the meantime is handled at this point.
        System.Windows.Forms.Application.DoEvents()
        ' Comparing a String to Nothing with <> treats Nothing as the empty string, so this tests
        ' for a non-empty password. Example: PasswordTextBox "abc" with none of the four boxes
        ' checked gives count = 0 and returns to step two. With Des also checked, count = 1 and
        ' the check passes.
        If Me.SettingsPanel.PasswordTextBox.Text <> Nothing And count = 0 Then
            Me.ViewPanel.Visible = False
            Me.SettingsPanel.Visible = True
            Me.SummaryPanel.Visible = False
            Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
            Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
            Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
            Me.BackButton.Visible = True
            Me.NextButton.Visible = True
            Me.SaveButton.Visible = False
            MsgBox("Es müssen alle Tage ausgefüllt werden, die den Datumsbereich abgrenzen")
            Exit Sub
        End If

        ' Each target check selects the tab page holding the missing fields, so the user lands
        ' where the input is needed. Here ThirdTargetCheckBox requires DropboxFolderTextBox, and =
        ' Nothing is also true for an empty text.
        If Me.SettingsPanel.ThirdTargetCheckBox.Checked = True And Me.SettingsPanel.DropboxFolderTextBox.Text = Nothing Then
            Me.ViewPanel.Visible = False
            Me.SettingsPanel.Visible = True
            Me.SummaryPanel.Visible = False
            Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
            Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
            Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
            Me.BackButton.Visible = True
            Me.NextButton.Visible = True
            Me.SaveButton.Visible = False
            Me.SettingsPanel.TargetTabControl.SelectedTab = Me.SettingsPanel.TargetTabPage3
            MsgBox("Bitte Uhrzeit eingeben!")
            Exit Sub

        End If

        ' FirstTargetCheckBox requires all four connection fields: Host, UserName, FtpPassword and
        ' Port. Or evaluates every operand, and any empty field sends the user to TargetTabPage1.
        ' Port is only checked for being non-empty, not for being a number.
        If Me.SettingsPanel.FirstTargetCheckBox.Checked = True Then

            If Me.SettingsPanel.HostTextBox.Text = String.Empty Or Me.SettingsPanel.UserNameTextBox.Text = String.Empty Or Me.SettingsPanel.FtpPasswordTextBox.Text = String.Empty Or Me.SettingsPanel.PortTextBox.Text = String.Empty Then
                Me.ViewPanel.Visible = False
                Me.SettingsPanel.Visible = True
                Me.SummaryPanel.Visible = False
                Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
                Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.BackButton.Visible = True
                Me.NextButton.Visible = True
                Me.SaveButton.Visible = False
                Me.SettingsPanel.TargetTabControl.SelectedTab = Me.SettingsPanel.TargetTabPage1
                MsgBox("Bitte Datum eingeben!")
                Exit Sub

            End If
        End If

        ' FourthTargetCheckBox requires both its user and its password text; if either is empty,
        ' TargetTabPage4 is selected.
        If Me.SettingsPanel.FourthTargetCheckBox.Checked = True Then

            If Me.SettingsPanel.CloudMeUserTextBox.Text = String.Empty Or Me.SettingsPanel.CloudMePasswordTextBox.Text = String.Empty Then
                Me.ViewPanel.Visible = False
                Me.SettingsPanel.Visible = True
                Me.SummaryPanel.Visible = False
                Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
                Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.BackButton.Visible = True
                Me.NextButton.Visible = True
                Me.SaveButton.Visible = False
                Me.SettingsPanel.TargetTabControl.SelectedTab = Me.SettingsPanel.TargetTabPage4
                MsgBox("Bitte Monat eingeben!")
                Exit Sub

            End If
        End If

        ' Fifth target: same two-field rule, shown on TargetTabPage5.
        If Me.SettingsPanel.FifthTargetCheckBox.Checked = True Then

            If Me.SettingsPanel.FifthTargetUserTextBox.Text = String.Empty Or Me.SettingsPanel.FifthTargetPasswordTextBox.Text = String.Empty Then
                Me.ViewPanel.Visible = False
                Me.SettingsPanel.Visible = True
                Me.SummaryPanel.Visible = False
                Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
                Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.BackButton.Visible = True
                Me.NextButton.Visible = True
                Me.SaveButton.Visible = False
                Me.SettingsPanel.TargetTabControl.SelectedTab = Me.SettingsPanel.TargetTabPage5
                MsgBox("Bitte Wochentage eingeben!")
                Exit Sub

            End If
        End If

        ' Sixth target: same two-field rule, shown on TargetTabPage6.
        If Me.SettingsPanel.SixthTargetCheckBox.Checked = True Then

            If Me.SettingsPanel.SixthTargetUserTextBox.Text = String.Empty Or Me.SettingsPanel.SixthTargetPasswordTextBox.Text = String.Empty Then
                Me.ViewPanel.Visible = False
                Me.SettingsPanel.Visible = True
                Me.SummaryPanel.Visible = False
                Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
                Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.BackButton.Visible = True
                Me.NextButton.Visible = True
                Me.SaveButton.Visible = False
                Me.SettingsPanel.TargetTabControl.SelectedTab = Me.SettingsPanel.TargetTabPage6
                MsgBox("Bitte Tage eingeben!")
                Exit Sub

            End If
        End If

        ' Seventh target: same two-field rule. The tab selected is TargetTabPage6, the same page
        ' as for the sixth target.
        If Me.SettingsPanel.SeventhTargetCheckBox.Checked = True Then

            If Me.SettingsPanel.SeventhTargetUserTextBox.Text = String.Empty Or Me.SettingsPanel.SeventhTargetPasswordTextBox.Text = String.Empty Then
                Me.ViewPanel.Visible = False
                Me.SettingsPanel.Visible = True
                Me.SummaryPanel.Visible = False
                Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
                Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.BackButton.Visible = True
                Me.NextButton.Visible = True
                Me.SaveButton.Visible = False
                Me.SettingsPanel.TargetTabControl.SelectedTab = Me.SettingsPanel.TargetTabPage6
                MsgBox("Bitte Monatsanzahl eingeben!")
                Exit Sub

            End If

        End If

        ' Eighth target: same two-field rule, also selecting TargetTabPage6.
        If Me.SettingsPanel.EighthTargetCheckBox.Checked = True Then

            If Me.SettingsPanel.EighthTargetUserTextBox.Text = String.Empty Or Me.SettingsPanel.EighthTargetPasswordTextBox.Text = String.Empty Then
                Me.ViewPanel.Visible = False
                Me.SettingsPanel.Visible = True
                Me.SummaryPanel.Visible = False
                Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
                Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.BackButton.Visible = True
                Me.NextButton.Visible = True
                Me.SaveButton.Visible = False
                Me.SettingsPanel.TargetTabControl.SelectedTab = Me.SettingsPanel.TargetTabPage6
                MsgBox("Bitte Jahreszahl eingeben!")
                Exit Sub

            End If

        End If

        ' Ninth target: same two-field rule and TargetTabPage6, and the message shown here is
        ' empty. SecondTargetCheckBox and TenthTargetCheckBox have no field check in this
        ' sequence. Only their Checked states, plus the tenth target's texts, are saved below.
        If Me.SettingsPanel.NinthTargetCheckBox.Checked = True Then

            If Me.SettingsPanel.NinthTargetUserTextBox.Text = String.Empty Or Me.SettingsPanel.NinthTargetPasswordTextBox.Text = String.Empty Then
                Me.ViewPanel.Visible = False
                Me.SettingsPanel.Visible = True
                Me.SummaryPanel.Visible = False
                Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!)
                Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
                Me.BackButton.Visible = True
                Me.NextButton.Visible = True
                Me.SaveButton.Visible = False
                Me.SettingsPanel.TargetTabControl.SelectedTab = Me.SettingsPanel.TargetTabPage6
                MsgBox("")
                Exit Sub

            End If

        End If

        Dim zielpfad As Boolean = Me.SettingsPanel.TenthTargetCheckBox.Checked
        Dim pfad As String = Me.SettingsPanel.DropboxFolderTextBox.Text
        ' One command variable is reassigned for every statement; each SqlCeCommand is built from
        ' the current saveSQL text on the shared connection.
        Dim cb As SqlCeCommand = New SqlCeCommand

        ' saveSQL is set before each command runs, so when a statement throws, it still holds that
        ' statement for the error message.
        Dim saveSQL As String = String.Empty
        Dim connection As SqlCeConnection = New SqlCeConnection
        ' The connection string wraps the path in single quotes. Open runs before the Try, so a
        ' file that cannot be opened raises out of this handler before any row is written.
        connection = New SqlCeConnection("Data Source='" & Me.datenbankpfad & "'")
        connection.Open()


        ' Nested handlers. The inner Catch handles a failing statement and leaves the method, so
        ' the later stages and the restart do not run. The outer Catch only receives exceptions
        ' raised inside that inner Catch, for example from the log call. It has no Exit Sub, so
        ' execution then continues with the folder stage.
        Try
            Try
                ' Each text value has every single quote doubled before it is placed between
                ' quotes, so O'Neil becomes 'O''Neil' and stays one SQL literal. The INSERTs give
                ' no column list, so they depend on the table's column order: here the value comes
                ' first and the text 'True' second.
                saveSQL = "INSERT INTO tabelle_auswahl_dateien VALUES('" & Me.SettingsPanel.HostTextBox.Text.Replace("'", "''") & "','True')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_auswahl_dateien VALUES('" & Me.SettingsPanel.UserNameTextBox.Text.Replace("'", "''") & "','True')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_auswahl_dateien VALUES('" & Me.SettingsPanel.FtpPasswordTextBox.Text.Replace("'", "''") & "','True')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_auswahl_dateien VALUES('" & Me.SettingsPanel.PortTextBox.Text.Replace("'", "''") & "','True')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                ' tabelle_zeitraeume holds key/value pairs: a fixed key string, then the value.
                ' The keys do not match the controls they come from; for example,
                ' RemotePathTextBox is stored under 'bedingungstext' and DropboxFolderTextBox
                ' under 'TextBox12'. The key string, not the control name, identifies each value,
                ' so renaming a control must leave its key unchanged. Nothing in this method
                ' deletes earlier rows from either table, so each successful save appends another
                ' full set.
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('bedingungstext','" & Me.SettingsPanel.RemotePathTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('TextBox12','" & Me.SettingsPanel.DropboxFolderTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('Auswahl','" & Me.SettingsPanel.CloudMeUserTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('Label21e','" & Me.SettingsPanel.CloudMePasswordTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('Auswahl2','" & Me.SettingsPanel.FifthTargetUserTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('Label22e','" & Me.SettingsPanel.FifthTargetPasswordTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('Auswahl3','" & Me.SettingsPanel.SixthTargetUserTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('Auswahl4','" & Me.SettingsPanel.SixthTargetPasswordTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('Label23e','" & Me.SettingsPanel.SeventhTargetUserTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('monate_zahl','" & Me.SettingsPanel.SeventhTargetPasswordTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('tage_zahl_monate','" & Me.SettingsPanel.EighthTargetUserTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('TextBox12d','" & Me.SettingsPanel.EighthTargetPasswordTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                ' ProfileComboBox contributes its Text, which is the typed or selected entry,
                ' stored under 'tageTextBox'; ProfileSecondComboBox follows the same pattern
                ' further on.
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('tageTextBox','" & Me.SettingsPanel.ProfileComboBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('TextBox14d','" & Me.SettingsPanel.NinthTargetUserTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('TextBox13d','" & Me.SettingsPanel.NinthTargetPasswordTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('TextBox15d','" & Me.SettingsPanel.ProfileSecondComboBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('radiobutton3','" & Me.SettingsPanel.TenthTargetFolderTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('radiobutton29','" & Me.SettingsPanel.TenthTargetPasswordTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton15','" & Me.SettingsPanel.TenthTargetUserTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                ' From here on, checkbox states are concatenated directly. The & operator turns a
                ' Boolean into "True" or "False", so these rows store those words, matching the
                ' 'True' literal used in tabelle_auswahl_dateien.
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton16','" & Me.SettingsPanel.ThirdTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton17','" & Me.SettingsPanel.SecondTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton14','" & Me.SettingsPanel.FirstTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton22','" & Me.SettingsPanel.FourthTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton27','" & Me.SettingsPanel.FifthTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton28','" & Me.SettingsPanel.SixthTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton26','" & Me.SettingsPanel.SeventhTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton19','" & Me.SettingsPanel.EighthTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton13','" & Me.SettingsPanel.NinthTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton24','" & Me.SettingsPanel.TenthTargetCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton25','" & Me.SettingsPanel.FtpCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton23','" & Me.SettingsPanel.LocalCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton21','" & Me.SettingsPanel.DropboxCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton18','" & Me.SettingsPanel.CloudMeCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton20','" & Me.SettingsPanel.OnlineCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton11','" & Me.SettingsPanel.StratoCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton6','" & Me.SettingsPanel.ExtraCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('ComboBox1','" & Me.SettingsPanel.OtherOptionOneCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton5','" & Me.SettingsPanel.OtherOptionTwoCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton7','" & Me.SettingsPanel.OwnServerCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                ' The only text value among the checkbox rows: PasswordTextBox is stored under
                ' 'RadioButton8', with quotes doubled like the other texts.
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton8','" & Me.SettingsPanel.PasswordTextBox.Text.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton9','" & Me.SettingsPanel.RijndaelCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton10','" & Me.SettingsPanel.DesCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('tageTextBox3','" & Me.SettingsPanel.TdesCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('TextBox159d','" & Me.SettingsPanel.RcloneCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('TextBox146d','" & Me.SettingsPanel.ZipCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                ' The hour and minute values from ViewPanel are turned into text by & and stored
                ' under 'RadioButton36' and 'RadioButton37'; for example, an hour value of 7 is
                ' stored as '7'.
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton36','" & Me.ViewPanel.HourUpDown.Value & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton37','" & Me.ViewPanel.MinuteUpDown.Value & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                ' The seven FilterOption states of ViewPanel follow, each stored as True or False
                ' under its own key.
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton41','" & Me.ViewPanel.FilterOption1.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton40','" & Me.ViewPanel.FilterOption2.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton39','" & Me.ViewPanel.FilterOption3.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton38','" & Me.ViewPanel.FilterOption4.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton32','" & Me.ViewPanel.FilterOption5.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton33','" & Me.ViewPanel.FilterOption6.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton30','" & Me.ViewPanel.FilterOption7.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
                ' IncrementalCheckBox is the last row of this stage; after it the connection is
                ' closed and the folder stage opens its own.
                saveSQL = "INSERT INTO tabelle_zeitraeume VALUES('RadioButton31','" & Me.SettingsPanel.IncrementalCheckBox.Checked & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()

                ' Closing here ends the first stage on the success path; each later stage opens a
                ' new connection to the same file.
                connection.Close()
            Catch ex As Exception
                ' Rows already inserted stay in the table, because the statements run without a
                ' transaction and each one commits on its own. The message is appended to logtext
                ' on the default instance of Form1, and the failing SQL is shown together with the
                ' error.
                My.Forms.Form1.logtext.AppendText(ex.Message)
                MsgBox(saveSQL & " " & ex.Message)
                connection.Close()
                Exit Sub
            End Try

        Catch ex As Exception

            ' Reached only if the inner Catch itself throws; execution then carries on to the
            ' folder stage.
            MsgBox(ex.Message)
            connection.Close()
        End Try


        '** tabelle dateiauswahl ****************************
        System.Windows.Forms.Application.DoEvents()
        ' Second stage: tabelle_auswahl_dateien2 is emptied and refilled from
        ' ViewPanel.FolderList, so it holds the list as it was at save time. An error from the
        ' DELETE is ignored; in that case the new rows are added to whatever rows were already
        ' there.
        connection = New SqlCeConnection("Data Source='" & Me.datenbankpfad & "'")
        connection.Open()
        Try
            saveSQL = "DELETE FROM tabelle_auswahl_dateien2"
            cb = New SqlCeCommand(saveSQL, connection)
            cb.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' With an empty FolderList the range is 0 To -1, the loop body never runs, and the table
        ' stays empty. ToString gives each item's text, with quotes doubled as before. A failing
        ' INSERT is skipped without any message, and the loop goes on with the next item.
        For i As Integer = 0 To Me.ViewPanel.FolderList.Items.Count - 1

            Try
                saveSQL = "INSERT INTO tabelle_auswahl_dateien2 VALUES('" & Me.ViewPanel.FolderList.Items(i).ToString.Replace("'", "''") & "')"
                cb = New SqlCeCommand(saveSQL, connection)
                cb.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Next
        connection.Close()

        ' Third stage, on a new connection that is opened outside any Try, like the first one.
        Dim connection1 As SqlCeConnection = New SqlCeConnection("Data Source='" & Me.datenbankpfad & "'")
        connection1.Open()

        ' Exactly one of the two tables is emptied on each save: TabelleDateien when
        ' SecondaryOptionCheck is checked, TabelleOrdner otherwise. Errors are shown in a message
        ' box but do not stop the method.
        If Me.SummaryPanel.SecondaryOptionCheck.Checked = True Then
            Try
                saveSQL = "DELETE FROM TabelleDateien"
                Dim command1 As SqlCeCommand = New SqlCeCommand(saveSQL, connection1)
                command1.ExecuteNonQuery()
            Catch ex As Exception

                MsgBox(ex.Message)
            End Try
        Else

            Try
                saveSQL = "DELETE FROM TabelleOrdner"
                Dim command1 As SqlCeCommand = New SqlCeCommand(saveSQL, connection1)
                command1.ExecuteNonQuery()
            Catch ex As Exception

                MsgBox(ex.Message)
            End Try

        End If


        ' When ExtraOptionCheck is checked, TabelleAbweichendeVerbindung is emptied. Otherwise the
        ' row 'keine Sicherung' is added without removing earlier rows, so each save with the box
        ' unchecked adds one more such row.
        If Me.SummaryPanel.ExtraOptionCheck.Checked = True Then
            Try
                saveSQL = "DELETE FROM TabelleAbweichendeVerbindung"
                Dim command165 As SqlCeCommand = New SqlCeCommand(saveSQL, connection1)
                command165.ExecuteNonQuery()
            Catch ex As Exception

                MsgBox(ex.Message)
            End Try
        Else
            Try
                saveSQL = "INSERT INTO TabelleAbweichendeVerbindung VALUES ('keine Sicherung')"
                Dim command165 As SqlCeCommand = New SqlCeCommand(saveSQL, connection1)
                command165.ExecuteNonQuery()
            Catch ex As Exception

                MsgBox(ex.Message)
            End Try

        End If

        ' All three connections are closed before the restart.
        connection1.Close()

        ' Application.Restart shuts down this instance and starts a new one, so every write must
        ' be finished first; DoEvents lets pending window messages run before shutdown. The
        ' restart is unconditional here, so an error caught in the third stage still ends in a
        ' restart.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Application.Restart()

    End Sub


    ''' <summary>
    ''' Chooses the caption set before the form is shown. It reads the 'wert' column for key 'Auf'
    ''' from Einstellungen_Allgemein in swxtemp.dbf, a different file from datenbankpfad. LIKE
    ''' without wildcards matches the key as a whole. If several rows match, the loop keeps the last
    ''' non-null value.
    ''' </summary>
    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cb As SqlCeCommand
        Dim ladeauftrag As Boolean = False


        ' This connection is only opened inside the Try, so a missing file or table just produces
        ' a message box and leaves auftragnummer at 0.
        Dim connection As SqlCeConnection = New SqlCeConnection("Data Source='" & System.AppDomain.CurrentDomain.BaseDirectory & "swxtemp.dbf'")

        Dim auftragnummer As Integer = 0

        Try
            connection.Open()

            Dim select_ladeauftrag1 As String = "SELECT wert FROM Einstellungen_Allgemein WHERE schluessel like  'Auf' "
            cb = New SqlCeCommand(select_ladeauftrag1, connection)
            cb.ExecuteNonQuery()
            Dim dataReader1 As SqlCeDataReader = cb.ExecuteReader()
            While dataReader1.Read()

                ' IsDBNull keeps CInt away from a database null, which would throw; a null row
                ' leaves the previous value in place. CInt also throws on non-numeric text, which
                ' lands in the Catch.
                If Not (IsDBNull(dataReader1("wert"))) Then
                    auftragnummer = CInt(dataReader1("wert"))
                End If

            End While
            dataReader1.Close()
            connection.Close()

        Catch ex As Exception

            ' After an error, auftragnummer is still 0 unless an earlier row was already read, so
            ' the first caption set is used.
            MsgBox(ex.Message)
        End Try

        ' Zero, whether read from the table or left at the default, selects the first caption set;
        ' any other value selects the second. The two sets differ only in the texts of
        ' DeleteMenuItem, SummaryPanel.OptionsGroup and SaveButton. Most other captions are set to
        ' the empty string in both, replacing whatever text those controls had before.
        If auftragnummer = 0 Then

            Me.ViewPanel.HeadingLabel.Text = ""
            Me.ViewPanel.FoldersGroup.Text = ""
            Me.ViewPanel.HeaderLabel.Text = ""
            Me.ViewPanel.HintLabel.Text = ""
            Me.ViewPanel.NoteLabel.Text = ""
            Me.ViewPanel.OptionsGroup.Text = ""
            Me.ViewPanel.FilterOption1.Text = ""
            Me.ViewPanel.FilterOption2.Text = ""
            Me.ViewPanel.FilterOption3.Text = ""
            Me.ViewPanel.FilterOption4.Text = ""
            Me.ViewPanel.FilterOption5.Text = ""
            Me.ViewPanel.FilterOption6.Text = ""
            Me.ViewPanel.FilterOption7.Text = ""
            Me.ViewPanel.TimesLabel.Text = ""
            Me.ViewPanel.HourLabel.Text = ""
            Me.ViewPanel.MinuteLabel.Text = ""
            ' Only this branch gives DeleteMenuItem a caption; the other branch leaves it empty.
            Me.ViewPanel.DeleteMenuItem.Text = "Löschen"
            Me.SettingsPanel.TitleLabel.Text = ""
            Me.SettingsPanel.ThirdTargetCheckBox.Text = ""
            Me.SettingsPanel.EighthTargetCheckBox.Text = ""
            Me.SettingsPanel.NinthTargetCheckBox.Text = ""
            Me.SettingsPanel.TenthTargetCheckBox.Text = ""
            Me.SettingsPanel.PortLabel.Text = ""
            Me.SettingsPanel.RemotePathLabel.Text = ""
            Me.SettingsPanel.HelpLinkLabel.Text = ""
            Me.SettingsPanel.LocalHintLabel.Text = ""
            Me.SettingsPanel.LocalPathLabel.Text = ""
            Me.SettingsPanel.OpenWebsiteButton.Text = ""
            Me.SettingsPanel.BrowseLocalButton.Text = ""
            Me.SettingsPanel.DropboxKeyLabel.Text = ""
            Me.SettingsPanel.DropboxNoteLabel.Text = ""
            Me.SettingsPanel.DropboxHintLabel.Text = ""
            Me.SettingsPanel.TargetTabPage3.Text = ""
            Me.SettingsPanel.CloudMeUserLabel.Text = ""
            Me.SettingsPanel.CloudMePasswordLabel.Text = ""
            Me.SettingsPanel.FifthTargetUserLabel.Text = ""
            Me.SettingsPanel.FifthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.SixthTargetUserLabel.Text = ""
            Me.SettingsPanel.SixthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.SeventhTargetUserLabel.Text = ""
            Me.SettingsPanel.SeventhTargetPasswordLabel.Text = ""
            Me.SettingsPanel.EighthTargetUserLabel.Text = ""
            Me.SettingsPanel.EighthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.TenthTargetHintLabel.Text = ""
            Me.SettingsPanel.TargetTabPage8.Text = ""
            Me.SettingsPanel.NinthTargetUserLabel.Text = ""
            Me.SettingsPanel.NinthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.ProfileLabel.Text = ""
            Me.SettingsPanel.TargetTabPage9.Text = ""
            Me.SettingsPanel.TargetTabPage10.Text = ""
            Me.SettingsPanel.TenthTargetUserLabel.Text = ""
            Me.SettingsPanel.TenthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.ServicesGroupBox.Text = ""
            Me.SettingsPanel.LocalCheckBox.Text = ""
            Me.SettingsPanel.OtherOptionOneCheckBox.Text = ""
            Me.SettingsPanel.OtherOptionTwoCheckBox.Text = ""
            Me.SettingsPanel.OwnServerCheckBox.Text = ""
            Me.SettingsPanel.PasswordNoteLabel.Text = ""
            Me.SettingsPanel.ZipNoteLabel.Text = ""
            Me.SettingsPanel.ZipGroupBox.Text = ""
            Me.SettingsPanel.ZipCheckBox.Text = ""
            Me.SettingsPanel.IncrementalCheckBox.Text = ""
            Me.SummaryPanel.TitleLabel.Text = ""
            ' One of the three texts that differ between the branches.
            Me.SummaryPanel.OptionsGroup.Text = "Bitte wählen Sie Ihre Verbindung in das IxB aus!"
            Me.SummaryPanel.MachineStartupCheck.Text = ""
            Me.SummaryPanel.SecondaryOptionCheck.Text = ""
            Me.SummaryPanel.ExtraOptionCheck.Text = ""
            ' Back and Next get the same captions in both branches.
            Me.BackButton.Text = "zurück"
            Me.NextButton.Text = "weiter"
            ' Save's caption is the third difference between the branches.
            Me.SaveButton.Text = "Aufträge abarbeiten"
            ' The window title is identical in both branches.
            Me.Text = "Software X Onlinebackup - Verzeichnisse/Dateien auswählen/ab"

        Else
            ' Second caption set, used when auftragnummer is non-zero. It repeats the first set
            ' except for the three texts noted at the branch test.
            Me.ViewPanel.HeadingLabel.Text = ""
            Me.ViewPanel.FoldersGroup.Text = ""
            Me.ViewPanel.HeaderLabel.Text = ""
            Me.ViewPanel.HintLabel.Text = ""
            Me.ViewPanel.NoteLabel.Text = ""
            Me.ViewPanel.OptionsGroup.Text = ""
            Me.ViewPanel.FilterOption1.Text = ""
            Me.ViewPanel.FilterOption2.Text = ""
            Me.ViewPanel.FilterOption3.Text = ""
            Me.ViewPanel.FilterOption4.Text = ""
            Me.ViewPanel.FilterOption5.Text = ""
            Me.ViewPanel.FilterOption6.Text = ""
            Me.ViewPanel.FilterOption7.Text = ""
            Me.ViewPanel.TimesLabel.Text = ""
            Me.ViewPanel.HourLabel.Text = ""
            Me.ViewPanel.MinuteLabel.Text = ""
            ' Empty here, unlike in the first branch.
            Me.ViewPanel.DeleteMenuItem.Text = ""
            Me.SettingsPanel.TitleLabel.Text = ""
            Me.SettingsPanel.ThirdTargetCheckBox.Text = ""
            Me.SettingsPanel.EighthTargetCheckBox.Text = ""
            Me.SettingsPanel.NinthTargetCheckBox.Text = ""
            Me.SettingsPanel.TenthTargetCheckBox.Text = ""
            Me.SettingsPanel.PortLabel.Text = ""
            Me.SettingsPanel.RemotePathLabel.Text = ""
            Me.SettingsPanel.HelpLinkLabel.Text = ""
            Me.SettingsPanel.LocalHintLabel.Text = ""
            Me.SettingsPanel.LocalPathLabel.Text = ""
            Me.SettingsPanel.OpenWebsiteButton.Text = ""
            Me.SettingsPanel.BrowseLocalButton.Text = ""
            Me.SettingsPanel.DropboxKeyLabel.Text = ""
            Me.SettingsPanel.DropboxNoteLabel.Text = ""
            Me.SettingsPanel.DropboxHintLabel.Text = ""
            Me.SettingsPanel.TargetTabPage3.Text = ""
            Me.SettingsPanel.CloudMeUserLabel.Text = ""
            Me.SettingsPanel.CloudMePasswordLabel.Text = ""
            Me.SettingsPanel.FifthTargetUserLabel.Text = ""
            Me.SettingsPanel.FifthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.SixthTargetUserLabel.Text = ""
            Me.SettingsPanel.SixthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.SeventhTargetUserLabel.Text = ""
            Me.SettingsPanel.SeventhTargetPasswordLabel.Text = ""
            Me.SettingsPanel.EighthTargetUserLabel.Text = ""
            Me.SettingsPanel.EighthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.TenthTargetHintLabel.Text = ""
            Me.SettingsPanel.TargetTabPage8.Text = ""
            Me.SettingsPanel.NinthTargetUserLabel.Text = ""
            Me.SettingsPanel.NinthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.ProfileLabel.Text = ""
            Me.SettingsPanel.TargetTabPage9.Text = ""
            Me.SettingsPanel.TargetTabPage10.Text = ""
            Me.SettingsPanel.TenthTargetUserLabel.Text = ""
            Me.SettingsPanel.TenthTargetPasswordLabel.Text = ""
            Me.SettingsPanel.ServicesGroupBox.Text = ""
            Me.SettingsPanel.LocalCheckBox.Text = ""
            Me.SettingsPanel.OtherOptionOneCheckBox.Text = ""
            Me.SettingsPanel.OtherOptionTwoCheckBox.Text = ""
            Me.SettingsPanel.OwnServerCheckBox.Text = ""
            Me.SettingsPanel.PasswordNoteLabel.Text = ""
            Me.SettingsPanel.ZipNoteLabel.Text = ""
            Me.SettingsPanel.ZipGroupBox.Text = ""
            Me.SettingsPanel.ZipCheckBox.Text = ""
            Me.SettingsPanel.IncrementalCheckBox.Text = ""
            Me.SummaryPanel.TitleLabel.Text = ""
            ' Differs from the first branch's OptionsGroup text.
            Me.SummaryPanel.OptionsGroup.Text = "Bitte wählen Sie Ihr Verzeichnis aus, in das die Sicherung stattfinden soll!"
            Me.SummaryPanel.MachineStartupCheck.Text = ""
            Me.SummaryPanel.SecondaryOptionCheck.Text = ""
            Me.SummaryPanel.ExtraOptionCheck.Text = ""
            Me.BackButton.Text = "zurück"
            Me.NextButton.Text = "weiter"
            ' Differs from the first branch's Save caption.
            Me.SaveButton.Text = "Sicherungsaufträge abarbeiten"
            Me.Text = "Software X Onlinebackup - Verzeichnisse/Dateien auswählen/ab"

        End If

    End Sub

End Class
