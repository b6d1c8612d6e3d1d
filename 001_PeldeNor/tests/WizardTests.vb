' The first-run choice (Form5), the restore wizard (Form6: FolderSettingsControl, SettingsPanel,
' StartupOptionsPanel) and the backup-job wizard (Form7: FolderSettingsControl2,
' BackupTargetsPanel, StartupOptionsPanel2), each opened as its default instance on the window's
' thread, on their databases made from the shipped schemas.
<Collection("Programm")>
Public Class WizardTests
    ''' <summary>
    ''' The shared running program from the collection fixture. Every window access goes through it,
    ''' so it runs on the window's thread.
    ''' </summary>
    Private ReadOnly programm As Programm
    ''' <summary>
    ''' The schema databases are built in the test host's base folder.
    ''' </summary>
    Private ReadOnly basis As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Each field holds the path that Schema returned for its database. The tests run their SQL
    ''' against these paths.
    ''' </summary>
    Private ReadOnly backupgui, swxdb, swxtemp, datenbank, einstellungen As String

    ''' <summary>
    ''' xUnit creates a new instance for each test. So before every test, Aufraeumen runs first and
    ''' then all five databases are rebuilt from their shipped schemas. Each test therefore sees
    ''' only the rows the schema creates plus its own inserts.
    ''' </summary>
    Public Sub New(programm As Programm)
        Me.programm = programm
        Aufraeumen()
        backupgui = Schema(basis & "db_backupgui.sdf", "db_backupgui.sql")
        swxdb = Schema(basis & "SWXDB.dbf", "SWXDB.sql")
        swxtemp = Schema(basis & "swxtemp.dbf", "swxtemp.sql")
        datenbank = Schema(basis & "Datenbank.sdf", "Datenbank.sql")
        einstellungen = Schema(basis & "Einstellungen.sdf", "Einstellungen.sql")
    End Sub

    ''' <summary>
    ''' Runs the opening code on the window's thread through Ausloesen, then returns the window of
    ''' type T. The generic type lets one helper serve Form5, Form6 and Form7.
    ''' </summary>
    Private Function Oeffne(Of T As Form)(oeffnen As Action) As T
        Ausloesen(programm, Sub(f) oeffnen())
        Return Offen(Of T)(10)
    End Function

    ' Form5 reads its start box from tpointer and counts tdatasources (empty: the first-run texts).
    Private Function Wahl() As PeldeNor.Form5
        ' The default instance is shown through My.Forms. The empty Meldungen check proves that no
        ' message box came up while its Load read the tables.
        Dim form5 = Oeffne(Of PeldeNor.Form5)(Sub() PeldeNor.My.MyProject.Forms.Form5.Show())
        Assert.Empty(Meldungen(3))
        Return form5
    End Function

    <Fact>
    Public Sub FirstRunChoiceKeepsOneBoxEnablesConfirmAndOpensTheJobWizard()
        Dim form5 = Wahl()
        ' On a first run the label shows the first-run text, and Confirm stays off until a box is
        ' ticked.
        Assert.Equal("Speicherort für Datensicherung festlegen|False", programm.Auf(Function(f) form5.Label1.Text & "|" & form5.ConfirmButton.Enabled))
        Dim stand As String = programm.Auf(Function(f)
                                               ' Ticking Restore and then Automatic leaves only
                                               ' Automatic ticked, because the boxes keep one
                                               ' choice at a time. That choice turns Confirm on,
                                               ' giving "False|True".
                                               Klick(form5.RestoreCheckBox)
                                               Klick(form5.AutomaticBackupCheckBox)
                                               Return form5.RestoreCheckBox.Checked & "|" & form5.ConfirmButton.Enabled
                                           End Function)
        Assert.Equal("False|True", stand)
        ' Clicking the ticked box again leaves none ticked, so Confirm turns off again.
        Assert.False(programm.Auf(Function(f)
                                      Klick(form5.AutomaticBackupCheckBox)
                                      Return form5.ConfirmButton.Enabled
                                  End Function))
        ' The box is ticked again and confirmed: Form7 opens and Form5 is disposed.
        Ausloesen(programm, Sub(f)
                                Klick(form5.AutomaticBackupCheckBox)
                                form5.ConfirmButton.PerformClick()
                            End Sub)
        Assert.NotNull(Offen(Of PeldeNor.Form7)(10))
        Assert.True(Programm.Warte(Function() form5.IsDisposed, 5))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub ManualChoiceOpensTheLocalFolderWindow()
        Dim form5 = Wahl()
        Ausloesen(programm, Sub(f)
                                Klick(form5.ManualBackupCheckBox)
                                form5.ConfirmButton.PerformClick()
                            End Sub)
        Dim form12 = Offen(Of PeldeNor.Form12)(10)
        ' Form12 has its text set, but TextBox2 and ComboBox1 are both hidden.
        Assert.Equal("So wird die Datensicherung durchgeführt...|False|False", programm.Auf(Function(f) form12.TextBox2.Text & "|" & form12.TextBox2.Visible & "|" & form12.ComboBox1.Visible))
        Aufraeumen()
    End Sub

    ' Opened again, the window shows the latest stored choice, not the first.
    <Fact>
    Public Sub StartBoxAddsARowToTpointerEachTime()
        Dim form5 = Wahl()
        ' Each change of the box inserts a row into tpointer. So the two changes give "True" and
        ' then "False".
        programm.Auf(Sub(f) form5.AutoCleanupCheckBox.Checked = True)
        programm.Auf(Sub(f) form5.AutoCleanupCheckBox.Checked = False)
        Assert.Equal({"True", "False"}, Zeilen(backupgui, "SELECT Per FROM tpointer"))
        Aufraeumen()
        ' Reopened after cleanup, the box shows False, the latest row, not the first one.
        form5 = Wahl()
        Assert.False(programm.Auf(Function(f) form5.AutoCleanupCheckBox.Checked))
        Aufraeumen()
    End Sub

    Private Function Wiederherstellung() As PeldeNor.Form6
        Return Oeffne(Of PeldeNor.Form6)(Sub() PeldeNor.My.MyProject.Forms.Form6.Show())
    End Function

    ' Page two's SettingsPanel loads on Next: the FTP names from Einstellungen.sdf, then four reads
    ' whose statements are hidden texts, each reported.
    Private Sub ZuSeiteZwei(form6 As PeldeNor.Form6)
        ' Next loads page two, whose Load shows four messages. The wait on BackButton confirms
        ' that page two is up.
        Ausloesen(programm, Sub(f) form6.NextButton.PerformClick())
        Assert.Equal({"Empty SQL statement", "Empty SQL statement", "Empty SQL statement", "Empty SQL statement"}, Meldungen(5))
        Assert.True(WarteAuf(programm, Function(f) form6.BackButton.Visible))
    End Sub

    ''' <summary>
    ''' Gives one digit for each visible panel: "1" for the list, "2" for the entry page and "3" for
    ''' the options. For example, "2" means only SecondEntryPanel is showing.
    ''' </summary>
    Private Function Seite(form6 As PeldeNor.Form6) As String
        Return programm.Auf(Function(f) If(form6.SecondListPanel.Visible, "1", "") & If(form6.SecondEntryPanel.Visible, "2", "") & If(form6.ThirdOptionsPanel.Visible, "3", ""))
    End Function

    <Fact>
    Public Sub RestoreWizardStepsForwardAndBackAndLoadsTheFtpNames()
        ' The names go in before the wizard opens, because the panel reads them when Next is
        ' pressed.
        Sql(einstellungen, "INSERT INTO Ftpname (ftpname) VALUES ('erster'); INSERT INTO Ftpname (ftpname) VALUES ('zweiter')")
        Dim form6 = Wiederherstellung()
        Assert.Equal("Weiter >", programm.Auf(Function(f) form6.NextButton.Text))
        ZuSeiteZwei(form6)
        Assert.Equal("2", Seite(form6))
        ' Both combo boxes get the same two names in their stored order.
        Assert.Equal("erster,zweiter|erster,zweiter", programm.Auf(Function(f) String.Join(",", form6.SecondEntryPanel.ComboBox1.Items.Cast(Of Object)) & "|" & String.Join(",", form6.SecondEntryPanel.ComboBox2.Items.Cast(Of Object))))
        ' On page two, Next stays off until a target box is ticked.
        Assert.False(programm.Auf(Function(f) form6.NextButton.Enabled))
        ' Ticking CheckBox8 switches to tab 7 and enables Next.
        Assert.Equal("7|True", programm.Auf(Function(f)
                                                form6.SecondEntryPanel.CheckBox8.Checked = True
                                                Return form6.SecondEntryPanel.TabControl1.SelectedIndex & "|" & form6.NextButton.Enabled
                                            End Function))
        ' Forward to page three, where Start replaces Next. Back then steps down through "2" to
        ' "1".
        programm.Auf(Sub(f) form6.NextButton.PerformClick())
        Assert.Equal("3", Seite(form6))
        Assert.True(programm.Auf(Function(f) form6.StartBackupButton.Visible AndAlso Not form6.NextButton.Visible))
        programm.Auf(Sub(f) form6.BackButton.PerformClick())
        Assert.Equal("2", Seite(form6))
        programm.Auf(Sub(f) form6.BackButton.PerformClick())
        Assert.Equal("1", Seite(form6))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub RestoreFolderListAddsAndDeletesFoldersAndSwitchesNext()
        Dim ordner As String = NeuerOrdner()
        Try
            Dim form6 = Wiederherstellung()
            ' Next is turned off first, so its later True shows that adding the folder is what
            ' enables it.
            programm.Auf(Sub(f) form6.NextButton.Enabled = False)
            ' Clicking IconBox opens the folder dialog. WaehleOrdner answers it with ordner and
            ' returns the dialog's description.
            Ausloesen(programm, Sub(f) Klick(form6.SecondListPanel.IconBox))
            Assert.Equal("Bitte geben Sie hier ein Verzeichnis an welches gesichert werden soll.", WaehleOrdner(ordner, 10))
            ' The folder reaches the list only after the dialog closes, so the test waits for the
            ' first entry.
            Assert.True(WarteAuf(programm, Function(f) form6.SecondListPanel.FolderList.Items.Count = 1))
            Assert.Equal(ordner & "|True", programm.Auf(Function(f) String.Join(",", form6.SecondListPanel.FolderList.Items.Cast(Of Object)) & "|" & form6.NextButton.Enabled))
            ' Deleting the only folder empties the list and turns Next off again.
            Assert.Equal("0|False", programm.Auf(Function(f)
                                                     form6.SecondListPanel.FolderList.SelectedIndex = 0
                                                     form6.SecondListPanel.DeleteItem.PerformClick()
                                                     Return form6.SecondListPanel.FolderList.Items.Count & "|" & form6.NextButton.Enabled
                                                 End Function))
            Aufraeumen()
        Finally
            Directory.Delete(ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub RestoreSettingsPageFolderBoxAndAlgorithmBoxes()
        Dim ordner As String = NeuerOrdner()
        Try
            Dim form6 = Wiederherstellung()
            ZuSeiteZwei(form6)
            ' With CheckBox3 ticked, a mouse click on TextBox6 brings up the folder dialog.
            Ausloesen(programm, Sub(f)
                                    form6.SecondEntryPanel.CheckBox3.Checked = True
                                    MausKlick(form6.SecondEntryPanel.TextBox6)
                                End Sub)
            WaehleOrdner(ordner, 10)
            ' The chosen folder lands in TextBox6 after the dialog closes.
            Assert.True(WarteAuf(programm, Function(f) form6.SecondEntryPanel.TextBox6.Text = ordner))
            ' Ticking Rijndael and then TripleDes leaves only TripleDes. The algorithm boxes are
            ' exclusive, and the last one ticked wins. The order is Rijndael, Des, TripleDes, Rc2.
            Assert.Equal("False,False,True,False", programm.Auf(Function(f)
                                                                    Dim p = form6.SecondEntryPanel
                                                                    p.RijndaelCheck.Checked = True
                                                                    p.TripleDesCheck.Checked = True
                                                                    Return String.Join(",", p.RijndaelCheck.Checked, p.DesCheck.Checked, p.TripleDesCheck.Checked, p.Rc2Check.Checked)
                                                                End Function))
            Aufraeumen()
        Finally
            Directory.Delete(ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub RestoreStartChecksRequiredFieldsAndReturnsToTheirTab()
        Dim form6 = Wiederherstellung()
        ZuSeiteZwei(form6)
        ' Page three is reached, and the tab is set back to 0 so the check has to move it.
        programm.Auf(Sub(f)
                         form6.SecondEntryPanel.CheckBox3.Checked = True
                         form6.NextButton.PerformClick()
                         form6.SecondEntryPanel.TabControl1.SelectedIndex = 0
                     End Sub)
        ' CheckBox3 asks for TextBox6, which is empty.
        Ausloesen(programm, Sub(f) form6.StartBackupButton.PerformClick())
        Assert.Equal("", Meldung(5))
        ' "2|2": the wizard is back on page two, on tab 2, the tab that holds TextBox6.
        Assert.Equal("2|2", Seite(form6) & "|" & programm.Auf(Function(f) form6.SecondEntryPanel.TabControl1.SelectedIndex))
        ' A checked target needs the password.
        programm.Auf(Sub(f)
                         ' Filling TextBox6 satisfies the first check. LocalCheck is then ticked
                         ' with no password, so the next check stops the start.
                         form6.SecondEntryPanel.TextBox6.Text = "/tmp"
                         form6.SecondEntryPanel.LocalCheck.Checked = True
                         form6.NextButton.PerformClick()
                     End Sub)
        Ausloesen(programm, Sub(f) form6.StartBackupButton.PerformClick())
        Assert.Equal("", Meldung(5))
        ' The password check also returns the wizard to page two.
        Assert.Equal("2", Seite(form6))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub RestoreStartWithCompleteFieldsRunsToItsHiddenStatementsAndTheRestart()
        Dim form6 = Wiederherstellung()
        ZuSeiteZwei(form6)
        ' All four fields for CheckBox1 are filled, then Next and Start run in one call on the
        ' window's thread.
        Ausloesen(programm, Sub(f)
                                form6.SecondEntryPanel.CheckBox1.Checked = True
                                form6.SecondEntryPanel.TextBox1.Text = "server"
                                form6.SecondEntryPanel.TextBox2.Text = "nutzer"
                                form6.SecondEntryPanel.TextBox3.Text = "kennwort"
                                form6.SecondEntryPanel.TextBox4.Text = "21"
                                form6.NextButton.PerformClick()
                                form6.StartBackupButton.PerformClick()
                            End Sub)
        ' Each statement is a hidden text around a value: the first one is the bare value.
        Dim texte As List(Of String) = Meldungen(5)
        ' The first message starts with the bare value "server", followed by SQLite's error for
        ' its statement.
        Assert.StartsWith("server SQLite error", texte.First())
        ' The restart that ends the save cannot start a program from the test host.
        Assert.Equal("System.NotSupportedException: The method 'Restart' is not supported by this application type.", texte.Last())
        ' The same error is also written into the main window's log box.
        Assert.Contains("server SQLite error", programm.Auf(Function(f) f.RichTextBox1.Text))
        Aufraeumen()
    End Sub

    Private Function Auftrag() As PeldeNor.Form7
        Return Oeffne(Of PeldeNor.Form7)(Sub() PeldeNor.My.MyProject.Forms.Form7.Show())
    End Function

    ''' <summary>
    ''' Like Seite: "1" for ViewPanel, "2" for SettingsPanel and "3" for SummaryPanel.
    ''' </summary>
    Private Function Schritt(form7 As PeldeNor.Form7) As String
        Return programm.Auf(Function(f) If(form7.ViewPanel.Visible, "1", "") & If(form7.SettingsPanel.Visible, "2", "") & If(form7.SummaryPanel.Visible, "3", ""))
    End Function

    ' Page two's BackupTargetsPanel loads with a connection string made of hidden texts: it stops there.
    Private Sub Weiter(form7 As PeldeNor.Form7)
        ' Next opens page two, whose load stops with an ArgumentException message. Next is then
        ' turned off.
        Ausloesen(programm, Sub(f) form7.NextButton.PerformClick())
        Assert.StartsWith("System.ArgumentException: Format of the initialization string", Meldung(10))
        Assert.True(WarteAuf(programm, Function(f) Not form7.NextButton.Enabled))
    End Sub

    <Fact>
    Public Sub JobWizardReadsItsOrderAndStepsThroughItsPages()
        ' The 'Auf' row goes into swxtemp before Form7 opens, because the wizard reads it when it
        ' comes up.
        Sql(swxtemp, "INSERT INTO Einstellungen_Allgemein (schluessel, wert) VALUES ('Auf', '4')")
        Dim ordner As String = NeuerOrdner()
        Try
            Dim form7 = Auftrag()
            ' The summary group has its caption, and Next stays off while no folder is listed.
            Assert.Equal("Bitte wählen Sie Ihr Verzeichnis aus, in das die Sicherung stattfinden soll!|False", programm.Auf(Function(f) form7.SummaryPanel.OptionsGroup.Text & "|" & form7.NextButton.Enabled))
            Ausloesen(programm, Sub(f) Klick(form7.ViewPanel.BrowseImage))
            Assert.Equal("Bitte wählen Sie den Benutzerordner meine Dateien !", WaehleOrdner(ordner, 10))
            Assert.True(WarteAuf(programm, Function(f) form7.ViewPanel.FolderList.Items.Count = 1))
            Assert.Equal(ordner & "|True", programm.Auf(Function(f) String.Join(",", form7.ViewPanel.FolderList.Items.Cast(Of Object)) & "|" & form7.NextButton.Enabled))
            Weiter(form7)
            ' "2|False": page two is showing and Next is still off.
            Assert.Equal("2|False", Schritt(form7) & "|" & programm.Auf(Function(f) form7.NextButton.Enabled))
            ' Ticking the fourth target switches to tab 3 and enables Next.
            Assert.Equal("3|True", programm.Auf(Function(f)
                                                    form7.SettingsPanel.FourthTargetCheckBox.Checked = True
                                                    Return form7.SettingsPanel.TargetTabControl.SelectedIndex & "|" & form7.NextButton.Enabled
                                                End Function))
            programm.Auf(Sub(f) form7.NextButton.PerformClick())
            Assert.Equal("3|True", Schritt(form7) & "|" & programm.Auf(Function(f) form7.SaveButton.Visible))
            programm.Auf(Sub(f) form7.BackButton.PerformClick())
            Assert.Equal("2", Schritt(form7))
            programm.Auf(Sub(f) form7.BackButton.PerformClick())
            Assert.Equal("1", Schritt(form7))
            ' Deleting the only folder on page one empties the list and turns Next off.
            Assert.Equal("0|False", programm.Auf(Function(f)
                                                     form7.ViewPanel.FolderList.SelectedIndex = 0
                                                     form7.ViewPanel.DeleteMenuItem.PerformClick()
                                                     Return form7.ViewPanel.FolderList.Items.Count & "|" & form7.NextButton.Enabled
                                                 End Function))
            Aufraeumen()
        Finally
            Directory.Delete(ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub JobSaveChecksThePasswordAndTheFtpFields()
        Dim form7 = Auftrag()
        Ausloesen(programm, Sub(f) Klick(form7.ViewPanel.BrowseImage))
        ' The temp folder already exists, so no cleanup is needed here.
        WaehleOrdner(Path.GetTempPath(), 10)
        Assert.True(WarteAuf(programm, Function(f) form7.NextButton.Enabled))
        Weiter(form7)
        programm.Auf(Sub(f)
                         ' Two targets are ticked with no password and no periods set, so Save is
                         ' refused.
                         form7.SettingsPanel.LocalCheckBox.Checked = True
                         form7.SettingsPanel.SecondTargetCheckBox.Checked = True
                         form7.NextButton.PerformClick()
                     End Sub)
        Ausloesen(programm, Sub(f) form7.SaveButton.PerformClick())
        ' The first refusal names the periods tab and sends the wizard back to page two.
        Assert.Equal("Es wurden nicht alle Haken im Reiter 'Zeiträume festlegen' gesetzt!", Meldung(5))
        Assert.Equal("2", Schritt(form7))
        programm.Auf(Sub(f)
                         ' With the password, DES, the first target and the host filled in, the
                         ' next check is the date. Tab 3 is selected so the return to tab 0 can be
                         ' seen.
                         form7.SettingsPanel.PasswordTextBox.Text = "geheim"
                         form7.SettingsPanel.DesCheckBox.Checked = True
                         form7.SettingsPanel.FirstTargetCheckBox.Checked = True
                         form7.SettingsPanel.HostTextBox.Text = "127.0.0.1"
                         form7.SettingsPanel.TargetTabControl.SelectedIndex = 3
                         form7.NextButton.PerformClick()
                     End Sub)
        Ausloesen(programm, Sub(f) form7.SaveButton.PerformClick())
        Assert.Equal("Bitte Datum eingeben!", Meldung(5))
        ' "2|0": back on page two, on tab 0.
        Assert.Equal("2|0", Schritt(form7) & "|" & programm.Auf(Function(f) form7.SettingsPanel.TargetTabControl.SelectedIndex))
        ' tabelle_zeitraeume is still empty, so both checks run before anything is written.
        Assert.Empty(Zeilen(swxdb, "SELECT * FROM tabelle_zeitraeume"))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub JobSaveWritesTheJobIntoSwxdbAndEndsWithTheRestart()
        Dim ordner As String = NeuerOrdner()
        Try
            Dim form7 = Auftrag()
            Ausloesen(programm, Sub(f) Klick(form7.ViewPanel.BrowseImage))
            WaehleOrdner(ordner, 10)
            Assert.True(WarteAuf(programm, Function(f) form7.NextButton.Enabled))
            Weiter(form7)
            ' Every field and the Save click run in one call, because the save ends in a message
            ' box.
            Ausloesen(programm, Sub(f)
                                    Dim p = form7.SettingsPanel
                                    p.PasswordTextBox.Text = "geheim"
                                    p.RijndaelCheckBox.Checked = True
                                    p.LocalCheckBox.Checked = True
                                    p.FirstTargetCheckBox.Checked = True
                                    p.HostTextBox.Text = "127.0.0.1"
                                    p.UserNameTextBox.Text = "nutzer"
                                    p.FtpPasswordTextBox.Text = "kennwort"
                                    p.PortTextBox.Text = "2121"
                                    form7.NextButton.PerformClick()
                                    form7.SummaryPanel.ExtraOptionCheck.Checked = False
                                    form7.SaveButton.PerformClick()
                                End Sub)
            ' The restart that ends the save cannot start a program from the test host.
            Assert.Equal("System.NotSupportedException: The method 'Restart' is not supported by this application type.", Meldung(10))
            ' Each FTP field is stored as its own row with aktiv True, in the order host, user,
            ' password, port.
            Assert.Equal({"127.0.0.1|True", "nutzer|True", "kennwort|True", "2121|True"}, Zeilen(swxdb, "SELECT pfad, aktiv FROM tabelle_auswahl_dateien"))
            Dim zeitraeume As List(Of String) = Zeilen(swxdb, "SELECT schluessel, wert FROM tabelle_zeitraeume")
            Assert.Contains("RadioButton8|geheim", zeitraeume)
            Assert.Contains("RadioButton9|True", zeitraeume)
            Assert.Contains("RadioButton23|True", zeitraeume)
            Assert.Contains("RadioButton14|True", zeitraeume)
            ' Each value under its own key, so that each can be read back.
            Assert.Equal(zeitraeume.Count, zeitraeume.Select(Function(z) z.Split("|"c)(0)).Distinct().Count())
            ' The folder chosen on page one is stored in tabelle_auswahl_dateien2.
            Assert.Equal({ordner}, Zeilen(swxdb, "SELECT pfad FROM tabelle_auswahl_dateien2"))
            ' With ExtraOptionCheck cleared before the save, "keine Sicherung" is stored as the
            ' connection.
            Assert.Equal({"keine Sicherung"}, Zeilen(swxdb, "SELECT verbindung FROM TabelleAbweichendeVerbindung"))
            Aufraeumen()
        Finally
            Directory.Delete(ordner, True)
        End Try
    End Sub
End Class
