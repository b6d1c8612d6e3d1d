' Starts a backup run when the start button is clicked. For each checked target it reads that
' target's settings from a local SQL Server Compact database. On the first empty required field it
' opens Form62 on the matching tab, focuses that field and stops. Once every check passes it
' cancels all background workers, waits for them to go idle and starts one worker per checked
' target. testzaehler counts the jobs it tries to start and BackupCounter counts those that end,
' and the handler stays in a DoEvents loop until the two match.
Imports System.Data.SqlServerCe
Imports Ionic.Zip
Imports Ionic.Zlib
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports AppLimit.CloudComputing.SharpBox.StorageProvider.BoxNet
Imports AppLimit.CloudComputing.SharpBox.StorageProvider.DropBox

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Handler for BackupStarten.Click. It runs wholly on the UI thread. Both wait loops keep the
    ''' window responsive through Application.DoEvents rather than returning, so the handler does
    ''' not finish until the whole run does.
    ''' </summary>
    Private Sub StartBackup2(ByVal Sender As Object, ByVal e As System.EventArgs) Handles BackupStarten.Click

        ' With no items in ListView1, nothing is opened, checked or started; only a message is
        ' shown.
        If ListView1.Items.Count < 1 Then
            MsgBox(StringTable.ResolveString(-896954157))
            Exit Sub
        End If

        Dim strSQL As String
        Dim sqlcommand As SqlCeCommand
        Dim sqldatareader As SqlCeDataReader
        Dim eintrag As String = String.Empty
        ' The connection string is built from two resolved strings around datenbankpfad. This one
        ' connection serves every settings check below. It is closed either on the early exit of a
        ' failed check or once after the last check.
        Dim conn As New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896954311))
        conn.Open()

        'Check: Alle benötigten Felder sind ausgefüllt?
        If Backup_Lokal.Checked = True Then
            ' Every target's check follows the same pattern: run the resolved query, walk every
            ' returned row, and for each field skip DBNull but reject an empty string. A NULL
            ' value therefore passes, while "" stops the run.
            Try
                ' Both the query text and the column names read from its rows are resolved from
                ' StringTable at run time. Each target uses its own query.
                strSQL = StringTable.ResolveString(-896954300)
                sqlcommand = New SqlCeCommand(strSQL, conn)
                sqlcommand.ExecuteNonQuery()
                ' ExecuteNonQuery has already run the same command text once; the reader runs it
                ' again, and only the reader's rows are inspected.
                sqldatareader = sqlcommand.ExecuteReader()

                While sqldatareader.Read()

                    ' IsDBNull is tested before the cast because CType of DBNull to String throws
                    ' an InvalidCastException, which would land in the Catch below instead of
                    ' giving the field message.
                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896935117))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896935117)), String)
                        ' On the first empty field the method closes the connection and exits
                        ' before any worker is touched or any control is disabled, so nothing has
                        ' to be restored. Form62 is shown with the cursor already in the box to
                        ' fill in.
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954262))
                            conn.Close()
                            Form62.Show()
                            Form62.tb_projektname.Focus()
                            Exit Sub
                        End If
                    End If

                    ' The field tests run in order within each row. If both the first and second
                    ' fields are empty, only the first message is shown.
                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896935130))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896935130)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896953927))
                            conn.Close()
                            Form62.Show()
                            Form62.tb_backuppfad.Focus()
                            Exit Sub
                        End If
                    End If

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896927987))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896927987)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896953908))
                            conn.Close()
                            Form62.Show()
                            Form62.tb_logfilepfad.Focus()
                            Exit Sub
                        End If
                    End If

                End While
                sqldatareader.Close()

            Catch ex As Exception
                ' An exception during a check is only shown. The method then goes on to the next
                ' target's check and, if no later check exits, still starts the backups.
                MsgBox(ex.Message())
            End Try
        End If

        ' The FTP check tests a single field; an empty value opens Form62 on tab index 2.
        If Backup_FTP.Checked = True Then
            Try
                strSQL = StringTable.ResolveString(-896954092)
                sqlcommand = New SqlCeCommand(strSQL, conn)
                sqlcommand.ExecuteNonQuery()
                sqldatareader = sqlcommand.ExecuteReader()

                While sqldatareader.Read()

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896935089))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896935089)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954076))
                            conn.Close()
                            Form62.Show()
                            ' The tab holding the field is selected before Focus, because a
                            ' control on a hidden tab page cannot take the focus.
                            Form62.TabControl4.SelectTab(2)
                            Form62.tb_projektname_ftp.Focus()
                            Exit Sub
                        End If
                    End If

                End While
                sqldatareader.Close()

            Catch ex As Exception
                MsgBox(ex.Message())
            End Try
        End If

        ' From here on, each target sends the user to its own tab index: 3 for _cloudmeCheckBox, 4
        ' for _tonlineCheckBox, 5 for _stratoCheckBox, 6 for Backup_SVNDUMP, 7 for Backup_GITDUMP,
        ' 8 for _various2CheckBox and 9 for _ownCheckBox.
        If _cloudmeCheckBox.Checked = True Then
            Try
                strSQL = StringTable.ResolveString(-896953996)
                sqlcommand = New SqlCeCommand(strSQL, conn)
                sqlcommand.ExecuteNonQuery()
                sqldatareader = sqlcommand.ExecuteReader()

                While sqldatareader.Read()

                    ' The two columns read here use the same resolved names as the local check's
                    ' second and third fields. The message and the focused text box on this tab,
                    ' not the column name, tell the user which field to fill in.
                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896935130))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896935130)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954746))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(3)
                            Form62.tb_projektname_sqlserver.Focus()
                            Exit Sub
                        End If
                    End If

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896927987))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896927987)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954659))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(3)
                            Form62.tb_backuppfad_sqlserver.Focus()
                            Exit Sub
                        End If
                    End If

                End While
                sqldatareader.Close()

            Catch ex As Exception
                MsgBox(ex.Message())
            End Try
        End If

        If _tonlineCheckBox.Checked = True Then
            Try
                strSQL = StringTable.ResolveString(-896954643)
                sqlcommand = New SqlCeCommand(strSQL, conn)
                sqlcommand.ExecuteNonQuery()
                sqldatareader = sqlcommand.ExecuteReader()

                While sqldatareader.Read()

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896935130))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896935130)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954817))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(4)
                            Form62.tb_projektname_svn.Focus()
                            Exit Sub
                        End If
                    End If

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896927987))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896927987)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954763))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(4)
                            Form62.tb_backuppfad_svn.Focus()
                            Exit Sub
                        End If
                    End If

                End While
                sqldatareader.Close()

            Catch ex As Exception
                MsgBox(ex.Message())
            End Try
        End If

        If _stratoCheckBox.Checked = True Then
            Try
                strSQL = StringTable.ResolveString(-896954492)
                sqlcommand = New SqlCeCommand(strSQL, conn)
                sqlcommand.ExecuteNonQuery()
                sqldatareader = sqlcommand.ExecuteReader()

                While sqldatareader.Read()

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896935130))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896935130)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954409))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(5)
                            Form62.tb_projektname_gar.Focus()
                            Exit Sub
                        End If
                    End If

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896927987))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896927987)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954397))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(5)
                            Form62.tb_backuppfad_gar.Focus()
                            Exit Sub
                        End If
                    End If

                End While
                sqldatareader.Close()

            Catch ex As Exception
                MsgBox(ex.Message())
            End Try
        End If

        If Backup_SVNDUMP.Checked = True Then
            Try
                strSQL = StringTable.ResolveString(-896954576)
                sqlcommand = New SqlCeCommand(strSQL, conn)
                sqlcommand.ExecuteNonQuery()
                sqldatareader = sqlcommand.ExecuteReader()

                While sqldatareader.Read()

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896935130))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896935130)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954560))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(6)
                            Form62.tb_projektname_svndump.Focus()
                            Exit Sub
                        End If
                    End If

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896927987))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896927987)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955245))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(6)
                            Form62.tb_backuppfad_svndump.Focus()
                            Exit Sub
                        End If
                    End If

                End While
                sqldatareader.Close()

            Catch ex As Exception
                MsgBox(ex.Message())
            End Try
        End If

        ' The git check tests three fields. For its first field it also rejects a value equal to
        ' one more resolved string, besides the empty string.
        If Backup_GITDUMP.Checked = True Then
            Try
                strSQL = StringTable.ResolveString(-896955225)
                sqlcommand = New SqlCeCommand(strSQL, conn)
                sqlcommand.ExecuteNonQuery()
                sqldatareader = sqlcommand.ExecuteReader()

                While sqldatareader.Read()

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896928010))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896928010)), String)
                        ' Or evaluates both comparisons. When eintrag equals either "" or the
                        ' resolved string, the user is sent to the project-name box on tab 7.
                        If eintrag = String.Empty Or eintrag = StringTable.ResolveString(-896955137) Then
                            MsgBox(StringTable.ResolveString(-896955156))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(7)
                            Form62.tb_projektname_gitdump.Focus()
                            Exit Sub
                        End If
                    End If

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896935130))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896935130)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955347))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(7)
                            Form62.tb_backuppfad_gitdump.Focus()
                            Exit Sub
                        End If
                    End If

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896927987))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896927987)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955295))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(7)
                            Form62.tb_remoterepositorypfad_gitdump.Focus()
                            Exit Sub
                        End If
                    End If

                End While
                sqldatareader.Close()

            Catch ex As Exception
                MsgBox(ex.Message())
            End Try
        End If

        ' Same three-field pattern as the git check, including the extra rejected value for the
        ' first field, with tab index 8.
        If _various2CheckBox.Checked = True Then
            Try
                strSQL = StringTable.ResolveString(-896954946)
                sqlcommand = New SqlCeCommand(strSQL, conn)
                sqlcommand.ExecuteNonQuery()
                sqldatareader = sqlcommand.ExecuteReader()

                While sqldatareader.Read()

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896928010))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896928010)), String)
                        If eintrag = String.Empty Or eintrag = StringTable.ResolveString(-896955137) Then
                            MsgBox(StringTable.ResolveString(-896954890))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(8)
                            Form62.tb_projektname_emaildump.Focus()
                            Exit Sub
                        End If
                    End If

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896935130))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896935130)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955081))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(8)
                            Form62.tb_backuppfad_emaildump.Focus()
                            Exit Sub
                        End If
                    End If

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896927987))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896927987)), String)
                        If eintrag = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955061))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(8)
                            Form62.tb_serverpfad_emaildump.Focus()
                            Exit Sub
                        End If
                    End If

                End While
                sqldatareader.Close()

            Catch ex As Exception
                MsgBox(ex.Message())
            End Try
        End If

        If _ownCheckBox.Checked = True Then
            Try
                strSQL = StringTable.ResolveString(-896955776)

                sqlcommand = New SqlCeCommand(strSQL, conn)
                sqlcommand.ExecuteNonQuery()
                sqldatareader = sqlcommand.ExecuteReader()

                While sqldatareader.Read()

                    If Not IsDBNull(sqldatareader(StringTable.ResolveString(-896928010))) Then
                        eintrag = CType(sqldatareader(StringTable.ResolveString(-896928010)), String)
                        ' Unlike the other checks, this one tests length. Any value shorter than
                        ' 14 characters fails, including "": a 13-character value is rejected and
                        ' a 14-character one passes. A NULL still passes because of the IsDBNull
                        ' guard.
                        If eintrag.Length < 14 Then
                            MsgBox(StringTable.ResolveString(-896955694))
                            conn.Close()
                            Form62.Show()
                            Form62.TabControl4.SelectTab(9)
                            Form62.tb_backuppfad_automatischpc.Focus()
                            Exit Sub
                        End If
                    End If

                End While
                sqldatareader.Close()

            Catch ex As Exception
                MsgBox(ex.Message())
            End Try
        End If

        ' Reached only when no check exited. The database is not used again in this run.
        conn.Close()

        ' testzaehler counts each checked target whose worker this run tries to start, whether or
        ' not the start succeeds.
        Dim testzaehler As Integer = 0

        'Alle noch laufender Threads abbrechen
        Try
            ' All the cancel calls sit in one Try. If one CancelAsync throws, for example because
            ' that worker does not support cancellation, the workers after it are not asked to
            ' cancel. The message is then shown before the wait.
            Me.bwFTPBackup.CancelAsync()
            Me._worker1.CancelAsync()
            Me._worker3.CancelAsync()
            Me._worker4.CancelAsync()
            Me._worker6.CancelAsync()
            Me._worker7.CancelAsync()
            Me._worker8.CancelAsync()
            Me._worker9.CancelAsync()
            Me._worker10.CancelAsync()
            Me._worker11.CancelAsync()
        Catch ex As Exception
            MsgBox(ex.Message())
        End Try

        ' These controls are disabled before the DoEvents loops, so a click processed inside those
        ' loops cannot enter this handler again or use the other disabled controls during the run.
        BackupStarten.Enabled = False
        _fullBackupMenuItem.Enabled = False
        BackupBeenden.Enabled = False
        LB_Prozessanzeige.Enabled = False

        ' This waits for every worker, including ones that were not asked to cancel or that ignore
        ' cancellation. If any worker never finishes, this loop never ends.
        While Me.bwFTPBackup.IsBusy Or Me._worker1.IsBusy Or Me._worker3.IsBusy Or Me._worker4.IsBusy Or Me._worker6.IsBusy Or Me._worker7.IsBusy Or Me._worker8.IsBusy Or Me._worker9.IsBusy Or Me._worker10.IsBusy Or Me._worker11.IsBusy
            ' DoEvents lets the workers' completion events, which are raised on this UI thread, be
            ' processed, so IsBusy can turn false.
            Application.DoEvents()
        End While

        ' BackupCounter counts the jobs of this run that are done or failed to start. It is reset
        ' once the earlier run's workers have ended, so a value left from that run cannot end or
        ' stall the wait below.
        BackupCounter = 0

        ' Each block pairs one check box with one worker: Backup_FTP with bwFTPBackup,
        ' Backup_Lokal with _worker1, MySQL_Dump with _worker3, and then _worker4, 6, 7, 8, 9, 10
        ' and 11 in the order below. MySQL_Dump has no settings check above, so its worker starts
        ' without one.
        If Backup_FTP.Checked = True Then
            testzaehler = testzaehler + 1
            Try
                Me.bwFTPBackup.RunWorkerAsync()
            Catch ex As Exception
                ' A worker that fails to start counts as done at once, so the wait below can still
                ' reach testzaehler. For example, with FTP and local checked and the FTP start
                ' throwing, testzaehler is 2 and BackupCounter is 1, and the loop waits only for
                ' the local job.
                BackupCounter = BackupCounter + 1
            End Try
        End If

        If Backup_Lokal.Checked = True Then
            Try
                Me._worker1.RunWorkerAsync()
            Catch ex As Exception
                BackupCounter = BackupCounter + 1
            End Try
            ' Here the count is raised after the Try rather than before it, as in the FTP block.
            ' Either way, each checked target adds exactly one.
            testzaehler = testzaehler + 1
        End If

        If MySQL_Dump.Checked = True Then
            Try
                Me._worker3.RunWorkerAsync()
            Catch ex As Exception
                BackupCounter = BackupCounter + 1
            End Try
            testzaehler = testzaehler + 1
        End If

        If _cloudmeCheckBox.Checked = True Then
            Try
                Me._worker4.RunWorkerAsync()
            Catch ex As Exception
                BackupCounter = BackupCounter + 1
            End Try
            testzaehler = testzaehler + 1
        End If

        If _tonlineCheckBox.Checked = True Then
            Try
                Me._worker6.RunWorkerAsync()
            Catch ex As Exception
                BackupCounter = BackupCounter + 1
            End Try
            testzaehler = testzaehler + 1
        End If

        If _stratoCheckBox.Checked = True Then
            Try
                Me._worker7.RunWorkerAsync()
            Catch ex As Exception
                BackupCounter = BackupCounter + 1
            End Try
            testzaehler = testzaehler + 1
        End If

        If Backup_SVNDUMP.Checked = True Then
            Try
                Me._worker8.RunWorkerAsync()
            Catch ex As Exception
                BackupCounter = BackupCounter + 1
            End Try
            testzaehler = testzaehler + 1
        End If

        If Backup_GITDUMP.Checked = True Then
            Try
                Me._worker9.RunWorkerAsync()
            Catch ex As Exception
                BackupCounter = BackupCounter + 1
            End Try
            testzaehler = testzaehler + 1
        End If

        If _various2CheckBox.Checked = True Then
            Try
                Me._worker10.RunWorkerAsync()
            Catch ex As Exception
                BackupCounter = BackupCounter + 1
            End Try
            testzaehler = testzaehler + 1
        End If

        If _ownCheckBox.Checked = True Then
            Try
                Me._worker11.RunWorkerAsync()
            Catch ex As Exception
                BackupCounter = BackupCounter + 1
            End Try
            testzaehler = testzaehler + 1
        End If

        ' Equality, not greater-or-equal, ends this loop, so each started job must raise
        ' BackupCounter exactly once when it ends. With no target checked, both counts are 0 and
        ' the loop falls through at once. A job that never raises the count, or a count that
        ' passes testzaehler, keeps the handler here with the controls disabled.
        Do Until testzaehler = BackupCounter
            Application.DoEvents()
        Loop

        ' Restores the four controls disabled before the waits, only after every job of this run
        ' has been counted.
        BackupStarten.Enabled = True
        _fullBackupMenuItem.Enabled = True
        BackupBeenden.Enabled = True
        LB_Prozessanzeige.Enabled = True

    End Sub

End Class
