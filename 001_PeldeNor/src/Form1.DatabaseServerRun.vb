' Checks the backup configuration stored in a SQL Server Compact database, then runs the selected
' backup jobs on BackgroundWorkers and waits for them on the UI thread. For each ticked job type
' it reads the matching table. On the first empty required field it shows a message, opens Form2
' on the matching tab with focus on that field, and ends the click without starting any job. When
' every check passes, it cancels and waits out any workers still busy and resets BackupCounter. It
' then starts one worker per ticked box and pumps messages until BackupCounter reaches the number
' of jobs attempted. Status text goes through zeige_aktivieren before and after the run.
Imports System
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.IO
Imports System.Security.Cryptography
Imports System.Math
Imports Microsoft.Win32
Imports System.Windows.Forms.VisualStyles
Imports System.Threading.Thread
Imports Starksoft.Net.Ftp
Imports Ionic.Zip
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider.DropBox

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as the click handler of Button15 and does not return until every started job has ended.
    ''' DoEvents keeps the window responsive in the meantime, so other events, including clicks, are
    ''' handled inside this call. Re-entry into the run is held off by disabling Button15 and
    ''' _incrementalBackupMenuItem.
    ''' </summary>
    Private Sub BackupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' An empty job list ends the click before the database is opened or any worker is touched.
        If lvwJobs.Items.Count < 1 Then
            MsgBox("Es ist kein Job zum starten vorhanden! Bitte überprüfen Sie Ihre Konfiguration.")
            Exit Sub
        End If

        Dim command As SqlCeCommand
        Dim dataReader As SqlCeDataReader
        Dim sqlString As String
        ' Holds the value of the field being checked. Each check overwrites it, so it never
        ' carries a value from one field to the next.
        Dim textboxtext As String = String.Empty
        ' datenbankpfad supplies the data source path. This one connection serves every table
        ' check below and is closed either at an early exit or after the last check.
        Dim connection As SqlCeConnection = New SqlCeConnection("DataSource=" & datenbankpfad & ";")
        connection.Open()

        ' Each block runs only when its checkbox is ticked. An unticked job type is neither
        ' checked here nor started below.
        If mssql_checkbox.Checked = True Then
            Try
                sqlString = "SELECT * FROM Mssql"
                command = New SqlCeCommand(sqlString, connection)
                ' ExecuteNonQuery runs the SELECT without reading any rows, and ExecuteReader then
                ' runs it again. An error in the statement, such as a missing table, is raised at
                ' the first call and lands in the Catch.
                command.ExecuteNonQuery()
                dataReader = command.ExecuteReader()
                ' Every row of the table is checked in turn. An empty table raises no message and
                ' lets the job start.
                While dataReader.Read()
                    ' A NULL value skips the test, so only an empty string counts as missing. For
                    ' example, Host = NULL passes while Host = "" stops the click.
                    If (IsDBNull(dataReader!Host) = False) Then
                        textboxtext = CStr(dataReader!Host)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Host für Mssql eigegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            ' The connection is closed here because Exit Sub skips the Close after
                            ' the last block.
                            connection.Close()
                            ' Form2 is opened so the user can correct the field. Unlike the blocks
                            ' below, this block selects no tab before setting focus.
                            Form2.Show()
                            Form2.mssql_servername_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Backupordner) = False) Then
                        textboxtext = CStr(dataReader!Backupordner)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Sicherungspfad für Mysql Datenbanken angegeben.")
                            connection.Close()
                            Form2.Show()
                            Form2.mssql_backupfolder_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Loginname) = False) Then
                        textboxtext = CStr(dataReader!Loginname)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Loginnamen für Mysql eigegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2.mssql_loginname_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                ' Reached only when no row of the table had an empty required field.
                dataReader.Close()
            Catch ex As Exception
                ' Any exception is shown and the method then carries on with the next table and
                ' later starts the backup. A failed read therefore reports but does not block the
                ' run.
                MsgBox(ex.Message)
            End Try
        End If

        ' The Mysql table is checked only for an empty Port. On failure, tab 2 is selected and
        ' mysql_dbname_textbox receives focus.
        If mysql_checkbox.Checked = True Then
            Try
                sqlString = "SELECT * FROM Mysql"
                command = New SqlCeCommand(sqlString, connection)
                command.ExecuteNonQuery()
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    If (IsDBNull(dataReader!Port) = False) Then
                        textboxtext = CStr(dataReader!Port)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Port für Mysql eigegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(2)
                            Form2.mysql_dbname_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dataReader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' _cloudmeCheckBox belongs to the Firebird table and starts _worker4 below.
        If _cloudmeCheckBox.Checked = True Then
            Try
                sqlString = "SELECT * FROM Firebird"
                command = New SqlCeCommand(sqlString, connection)
                command.ExecuteNonQuery()
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    If (IsDBNull(dataReader!Backupordner) = False) Then
                        textboxtext = CStr(dataReader!Backupordner)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Sicherungspfad für Mysql Datenbanken angegeben.")
                            connection.Close()
                            Form2.Show()
                            ' Each table maps to a fixed Form2 tab: Firebird 3, PGSQL 4,
                            ' Active_Directory 5, exchange 6, Ms_outlook 7, lotuus_notes 8, Oracle
                            ' 9. Changing the tab order in Form2 means changing these indexes.
                            Form2._tabControl1.SelectTab(3)
                            Form2.firebird_backupfolder_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Loginname) = False) Then
                        textboxtext = CStr(dataReader!Loginname)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Loginnamen für Mysql eigegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(3)
                            Form2.firebird_loginname_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dataReader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' _tonlineCheckBox belongs to the PGSQL table and starts _worker6 below.
        If _tonlineCheckBox.Checked = True Then
            Try
                sqlString = "SELECT * FROM PGSQL"
                command = New SqlCeCommand(sqlString, connection)
                command.ExecuteNonQuery()
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    If (IsDBNull(dataReader!Backupordner) = False) Then
                        textboxtext = CStr(dataReader!Backupordner)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Sicherungspfad für Mysql Datenbanken angegeben.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(4)
                            Form2.pgsql_backup_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Loginname) = False) Then
                        textboxtext = CStr(dataReader!Loginname)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Loginnamen für Mysql eigegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(4)
                            Form2.pgsql_loginname_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dataReader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' _stratoCheckBox belongs to the Active_Directory table and starts _worker7 below.
        If _stratoCheckBox.Checked = True Then
            Try
                sqlString = "SELECT * FROM Active_Directory"
                command = New SqlCeCommand(sqlString, connection)
                command.ExecuteNonQuery()
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    If (IsDBNull(dataReader!Backupordner) = False) Then
                        textboxtext = CStr(dataReader!Backupordner)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Sicherungspfad für das Active Directory angegeben.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(5)
                            Form2.adsicherung_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Loginname) = False) Then
                        textboxtext = CStr(dataReader!Loginname)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Loginnamen für Mysql eigegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(5)
                            Form2.ad_loginname_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dataReader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        If exchange_checkbox.Checked = True Then
            Try
                sqlString = "SELECT * FROM exchange"
                command = New SqlCeCommand(sqlString, connection)
                command.ExecuteNonQuery()
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    If (IsDBNull(dataReader!Backupordner) = False) Then
                        textboxtext = CStr(dataReader!Backupordner)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Sicherungspfad für Mysql Datenbanken angegeben.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(6)
                            Form2.exchangepfad_backup_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Loginname) = False) Then
                        textboxtext = CStr(dataReader!Loginname)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Loginnamen für Mysql eigegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(6)
                            Form2.exchange_loginname_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dataReader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        If outlook_checkbox.Checked = True Then
            Try
                sqlString = "SELECT * FROM Ms_outlook"
                command = New SqlCeCommand(sqlString, connection)
                command.ExecuteNonQuery()
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    If (IsDBNull(dataReader!Pfad) = False) Then
                        textboxtext = CStr(dataReader!Pfad)
                        ' "C:\" is treated as missing, the same as an empty string. For example,
                        ' "C:\" stops the click, while "C:\Mail\archiv.pst" passes. Or evaluates
                        ' both sides, which is harmless for two string comparisons.
                        If textboxtext = String.Empty Or textboxtext = "C:\" Then
                            MsgBox("Sie haben keinen Pfad für die PST-Datei angegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(7)
                            Form2.ms_outlook_pfad_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Backupordner) = False) Then
                        textboxtext = CStr(dataReader!Backupordner)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Sicherungspfad für Mysql Datenbanken angegeben.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(7)
                            Form2.ms_outlook_backupfolder_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Loginname) = False) Then
                        textboxtext = CStr(dataReader!Loginname)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Loginnamen für Mysql eigegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(7)
                            Form2.ms_outlook_loginname_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dataReader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' _various2CheckBox belongs to the lotuus_notes table and starts _worker10 below.
        If _various2CheckBox.Checked = True Then
            Try
                sqlString = "SELECT * FROM lotuus_notes"
                command = New SqlCeCommand(sqlString, connection)
                command.ExecuteNonQuery()
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    If (IsDBNull(dataReader!Pfad) = False) Then
                        textboxtext = CStr(dataReader!Pfad)
                        ' Same rule as the PST path: an empty value or exactly "C:\" counts as no
                        ' NSF path.
                        If textboxtext = String.Empty Or textboxtext = "C:\" Then
                            MsgBox("Sie haben keinen Pfad für die NSFs angegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(8)
                            Form2.notes_data_pfad.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Backupordner) = False) Then
                        textboxtext = CStr(dataReader!Backupordner)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Sicherungspfad für Mysql Datenbanken angegeben.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(8)
                            Form2.notes_backupfolder_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                    If (IsDBNull(dataReader!Loginname) = False) Then
                        textboxtext = CStr(dataReader!Loginname)
                        If textboxtext = String.Empty Then
                            MsgBox("Sie haben keinen Loginnamen für Mysql eigegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(8)
                            Form2.notes_loginname_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dataReader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' _ownCheckBox belongs to the Oracle table and starts _worker11 below.
        If _ownCheckBox.Checked = True Then
            Try
                sqlString = "SELECT * FROM Oracle"
                command = New SqlCeCommand(sqlString, connection)
                command.ExecuteNonQuery()
                dataReader = command.ExecuteReader()
                While dataReader.Read()
                    If (IsDBNull(dataReader!Pfad) = False) Then
                        textboxtext = CStr(dataReader!Pfad)
                        ' The Oracle path must be at least 14 characters long. For example,
                        ' "C:\Backup\" has 10 characters and stops the click, while
                        ' "D:\Oracle\Dump\" has 15 and passes. A NULL Pfad skips the test.
                        If textboxtext.Length < 14 Then
                            MsgBox("Sie haben keinen Pfad für ben Speicherort angegeben. Bitte überprüfen Sie Ihre Konfiguration.")
                            connection.Close()
                            Form2.Show()
                            Form2._tabControl1.SelectTab(9)
                            Form2.ora_backupfolder_textbox.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dataReader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        ' Reached once all ticked tables passed their checks, or after their errors were shown.
        connection.Close()

        ' Invoke called from the form's own thread runs zeige_aktivieren synchronously with the
        ' status text. The following DoEvents lets the form paint that text before the waiting
        ' starts.
        Invoke(New UiCallback(AddressOf zeige_aktivieren), New Object() {"Backup läuft. Bitte warten."})
        System.Windows.Forms.Application.DoEvents()
        ' Counts the ticked job types, one per attempted start. The final loop compares this count
        ' with BackupCounter.
        Dim runnerzaehler As Integer = 0
        Try
            ' CancelAsync only requests a stop and returns at once; the wait loop below does the
            ' actual waiting. CancelAsync throws when a worker does not support cancellation. In
            ' that case the Catch shows the message, and the calls after the failing one in this
            ' block are skipped.
            MysqlWorker.CancelAsync()
            MssqlWorker.CancelAsync()
            MaxdbWorker.CancelAsync()
            _worker4.CancelAsync()
            _worker6.CancelAsync()
            _worker7.CancelAsync()
            _worker8.CancelAsync()
            _worker9.CancelAsync()
            _worker10.CancelAsync()
            _worker11.CancelAsync()
        Catch ex As Exception
            ' The run continues even if a cancellation request failed, because the busy loop below
            ' still waits for every worker.
            MsgBox(ex.Message)
        End Try

        ' Cancel, quit, settings and the starts of this run (this button and its tray item) are
        ' disabled while the run lasts and enabled again after the wait loop.
        Button15.Enabled = False
        ' Each control disabled here is enabled again only after the final wait loop ends.
        _incrementalBackupMenuItem.Enabled = False
        abbrechen_button.Enabled = False
        beenden_button2.Enabled = False
        einstellungen_button2.Enabled = False

        ' The loop keeps going while any of the ten workers is still busy. DoEvents lets their
        ' completion, which runs on this thread, end it.
        While MysqlWorker.IsBusy Or MssqlWorker.IsBusy Or MaxdbWorker.IsBusy Or _worker4.IsBusy Or _worker6.IsBusy Or _worker7.IsBusy Or _worker8.IsBusy Or _worker9.IsBusy Or _worker10.IsBusy Or _worker11.IsBusy
            ' Wait here for the BackgroundWorker to finish the operation.
            Application.DoEvents()
        End While

        ' Counts jobs that are finished. The wait loop at the end ends only when this equals
        ' runnerzaehler, so it must start at zero after the earlier workers have ended and before
        ' any worker is started.
        BackupCounter = 0

        ' Each ticked box adds one to runnerzaehler whether or not its worker actually started.
        ' All starts happen before the final wait, so the jobs run in parallel.
        If mysql_checkbox.Checked = True Then
            Try
                MysqlWorker.RunWorkerAsync()
            Catch
                ' A start that throws is counted as already finished, so the final wait can still
                ' reach runnerzaehler. This matters because RunWorkerAsync throws when the worker
                ' is still busy.
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        If mssql_checkbox.Checked = True Then
            Try
                MssqlWorker.RunWorkerAsync()
            Catch
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        ' maxdb_checkbox has no configuration check above. Its worker is started whenever the box
        ' is ticked.
        If maxdb_checkbox.Checked = True Then
            Try
                MaxdbWorker.RunWorkerAsync()
            Catch
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        ' _cloudmeCheckBox starts _worker4, matching the Firebird check above.
        If _cloudmeCheckBox.Checked = True Then
            Try
                _worker4.RunWorkerAsync()
            Catch
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        ' _tonlineCheckBox starts _worker6, matching the PGSQL check above.
        If _tonlineCheckBox.Checked = True Then
            Try
                _worker6.RunWorkerAsync()
            Catch
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        ' _stratoCheckBox starts _worker7, matching the Active_Directory check above.
        If _stratoCheckBox.Checked = True Then
            Try
                _worker7.RunWorkerAsync()
            Catch
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        ' exchange_checkbox starts _worker8 and outlook_checkbox starts _worker9, matching the
        ' exchange and Ms_outlook checks above.
        If exchange_checkbox.Checked = True Then
            Try
                _worker8.RunWorkerAsync()
            Catch
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        If outlook_checkbox.Checked = True Then
            Try
                _worker9.RunWorkerAsync()
            Catch
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        ' _various2CheckBox starts _worker10, matching the lotuus_notes check above.
        If _various2CheckBox.Checked = True Then
            Try
                _worker10.RunWorkerAsync()
            Catch
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        ' _ownCheckBox starts _worker11, matching the Oracle check above.
        If _ownCheckBox.Checked = True Then
            Try
                _worker11.RunWorkerAsync()
            Catch
                BackupCounter = BackupCounter + 1
            End Try
            runnerzaehler = runnerzaehler + 1
        End If

        ' Ends only when BackupCounter equals runnerzaehler exactly, so each attempted job must
        ' raise the counter exactly once. For example, with mysql and exchange ticked and _worker8
        ' failing to start, runnerzaehler is 2 and BackupCounter is 1 after the starts, so the
        ' loop waits for one more completion. With no box ticked, 0 = 0 and the loop ends at once.
        Do Until runnerzaehler = BackupCounter
            Application.DoEvents()
        Loop
        Button15.Enabled = True
        _incrementalBackupMenuItem.Enabled = True
        abbrechen_button.Enabled = True
        beenden_button2.Enabled = True
        einstellungen_button2.Enabled = True
        ' Shows the ready status only after the controls are enabled again, so the text and the
        ' usable buttons appear together.
        Invoke(New UiCallback(AddressOf zeige_aktivieren), New Object() {"Backup beendet. Bereit"})
    End Sub
End Class
