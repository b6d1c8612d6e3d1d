' Starts or stops the scheduled backup from one handler that serves form closing and both start
' buttons. It first checks, for each enabled option, the values stored in the local SQL Server
' Compact database. On the first empty required value it shows a message, brings the form back on
' the matching tab and focuses the field. Otherwise it reloads paths, flags and the check interval
' into the form's controls and runs a batch of non-query statements. The text of
' myrealbackupthread holds the run state: the running text leads to the stop path, which cancels
' every worker, and the idle texts start a run. A started run polls the database until a value is
' non-zero, rebuilds the job list, registers each job with JobController and arms
' _extraCheckTimer.
Imports Starksoft.Net.Ftp
Imports AppLimit.CloudComputing.SharpBox
Imports System.IO
Imports Ionic.Zip
Imports System
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Data.OleDb
Imports System.Data.SqlServerCe

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Handles both start buttons and FormClosing, so closing the form takes the same path as a
    ''' click. With the running label it stops everything, and with either idle label it starts a
    ''' run. The event arguments are never used, so a close is never cancelled from here.
    ''' </summary>
    Private Sub StartBackup(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing, ButtonbackupstartenProgram.Click, ButtonBackupstartenProfile.Click
        ' An empty job list ends the method before any database work; no connection is open yet,
        ' so nothing needs closing.
        If lvwJobs.Items.Count < 1 Then
            MsgBox(StringTable.ResolveString(-896954157))
            Exit Sub
        End If
        ' The resolved suffix is appended only when appPath does not already end with it, so it is
        ' never added twice.
        Dim appPath As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
        If Not appPath.EndsWith(StringTable.ResolveString(-896954364)) Then
            appPath &= StringTable.ResolveString(-896954364)
        End If
        Dim dbresult As String = String.Empty
        ' db is opened once here and shared by every validation block and the reload below. Its
        ' connection string is a resolved prefix, the database path in datenbankpfad and a
        ' resolved suffix; dbupdate and dbcheck further down use the same prefix and path with a
        ' different suffix.
        Dim db As New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896954311))
        db.Open()
        ' Each block like this runs only when its option is checked and reads one query, testing
        ' the listed columns in order for every row. A DBNull column is skipped, so only a stored
        ' empty string fails. The first failure closes db, shows the form, focuses the field and
        ' leaves the method, so no later block runs and nothing is started or stopped.
        If tsmGlobalmaxOnDemand.Checked Then
            Try
                Dim dblistdbsql As String = StringTable.ResolveString(-896954300)
                Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
                Dim dblistdbreader As SqlCeDataReader
                ' The command text is executed once without reading and then again as a reader;
                ' only the second execution yields the rows tested below.
                dblistdbcommand.ExecuteNonQuery()
                dblistdbreader = dblistdbcommand.ExecuteReader
                ' With several rows each one is checked in turn, so a failing value in any row
                ' stops the method, not only one in the first row.
                While dblistdbreader.Read
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935117))) Then
                        ' The column value reaches the String dbresult by implicit conversion, so
                        ' a non-string value such as a number becomes its text and only an empty
                        ' result counts as missing. dbresult is shared by every block and holds
                        ' only the last value read.
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896935117))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954262))
                            db.Close()
                            Me.Show()
                            Me.txt2Standard_MainDir.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935130))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896935130))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896953927))
                            db.Close()
                            Me.Show()
                            Me.txt2Additional_Maindir.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927987))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896927987))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896953908))
                            db.Close()
                            Me.Show()
                            Me.txtout.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dblistdbreader.Close()
            Catch ex As Exception
                ' A query or conversion error is only shown in a message box; the method carries
                ' on with the next block, so a failed check does not prevent the start or stop
                ' that follows.
                MsgBox(ex.Message)
            End Try
        End If
        ' This option checks a single column, and its failure also switches TabControl1 to tab 2
        ' before focusing. The blocks that follow use tabs 3 to 9 in order, one tab per option.
        If tsmGlobalmaxWithin14Days.Checked Then
            Try
                Dim dblistdbsql As String = StringTable.ResolveString(-896954092)
                Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
                Dim dblistdbreader As SqlCeDataReader
                dblistdbcommand.ExecuteNonQuery()
                dblistdbreader = dblistdbcommand.ExecuteReader
                While dblistdbreader.Read
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935089))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896935089))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954076))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(2)
                            Me.value_tsmGlobalmaxWithin14Days.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dblistdbreader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If _cloudmeCheckBox.Checked Then
            Try
                Dim dblistdbsql As String = StringTable.ResolveString(-896953996)
                Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
                Dim dblistdbreader As SqlCeDataReader
                dblistdbcommand.ExecuteNonQuery()
                dblistdbreader = dblistdbcommand.ExecuteReader
                While dblistdbreader.Read
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935130))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896935130))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954746))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(3)
                            Me.txtGlobalMaxOthersMaxfilenumbers.Focus()
                            Exit Sub
                        End If
                    End If
                    ' The same column is checked in several blocks, each with its own message and
                    ' focused field, so the tab and control reached depend on which option's query
                    ' produced the empty value.
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927987))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896927987))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954659))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(3)
                            Me.Text51.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dblistdbreader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If _tonlineCheckBox.Checked Then
            Try
                Dim dblistdbsql As String = StringTable.ResolveString(-896954643)
                Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
                Dim dblistdbreader As SqlCeDataReader
                dblistdbcommand.ExecuteNonQuery()
                dblistdbreader = dblistdbcommand.ExecuteReader
                While dblistdbreader.Read
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935130))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896935130))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954817))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(4)
                            Me.txtGlobalInfinite_MaxFilenumbers.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927987))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896927987))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954763))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(4)
                            Me.txtGlobalInfinite_MaxSizeforInfinite.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dblistdbreader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If _stratoCheckBox.Checked Then
            Try
                Dim dblistdbsql As String = StringTable.ResolveString(-896954492)
                Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
                Dim dblistdbreader As SqlCeDataReader
                dblistdbcommand.ExecuteNonQuery()
                dblistdbreader = dblistdbcommand.ExecuteReader
                While dblistdbreader.Read
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935130))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896935130))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954409))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(5)
                            Me.txtGlobalOnDemand_maxFilenumbers.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927987))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896927987))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954397))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(5)
                            Me.Text61.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dblistdbreader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If tsmGlobalmaxCustom1.Checked Then
            Try
                Dim dblistdbsql As String = StringTable.ResolveString(-896954576)
                Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
                Dim dblistdbreader As SqlCeDataReader
                dblistdbcommand.ExecuteNonQuery()
                dblistdbreader = dblistdbcommand.ExecuteReader
                While dblistdbreader.Read
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935130))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896935130))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896954560))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(6)
                            Me.Text3.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927987))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896927987))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955245))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(6)
                            Me.Text41.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dblistdbreader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If tsmGlobalmaxCustom2.Checked Then
            Try
                Dim dblistdbsql As String = StringTable.ResolveString(-896955225)
                Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
                Dim dblistdbreader As SqlCeDataReader
                dblistdbcommand.ExecuteNonQuery()
                dblistdbreader = dblistdbcommand.ExecuteReader
                While dblistdbreader.Read
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928010))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896928010))
                        ' This column also fails when it equals a second resolved string, so a
                        ' stored value identical to that string is treated the same as a missing
                        ' one.
                        If dbresult = String.Empty Or dbresult = StringTable.ResolveString(-896955137) Then
                            MsgBox(StringTable.ResolveString(-896955156))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(7)
                            Me.TextBox2.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935130))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896935130))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955347))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(7)
                            Me.Text12.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927987))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896927987))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955295))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(7)
                            Me.Text23.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dblistdbreader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If _various2CheckBox.Checked Then
            Try
                Dim dblistdbsql As String = StringTable.ResolveString(-896954946)
                Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
                Dim dblistdbreader As SqlCeDataReader
                dblistdbcommand.ExecuteNonQuery()
                dblistdbreader = dblistdbcommand.ExecuteReader
                While dblistdbreader.Read
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928010))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896928010))
                        ' Same two-way test as the block above; only the message, tab 8 and the
                        ' focused field differ.
                        If dbresult = String.Empty Or dbresult = StringTable.ResolveString(-896955137) Then
                            MsgBox(StringTable.ResolveString(-896954890))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(8)
                            Me.Text15.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935130))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896935130))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955081))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(8)
                            Me.Text32.Focus()
                            Exit Sub
                        End If
                    End If
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927987))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896927987))
                        If dbresult = String.Empty Then
                            MsgBox(StringTable.ResolveString(-896955061))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(8)
                            Me.Text43.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dblistdbreader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If _ownCheckBox.Checked Then
            Try
                Dim dblistdbsql As String = StringTable.ResolveString(-896955776)
                Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
                Dim dblistdbreader As SqlCeDataReader
                dblistdbcommand.ExecuteNonQuery()
                dblistdbreader = dblistdbcommand.ExecuteReader
                While dblistdbreader.Read
                    If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928010))) Then
                        dbresult = dblistdbreader.Item(StringTable.ResolveString(-896928010))
                        ' This check is on length, not emptiness: a 13-character value fails and a
                        ' 14-character value passes. An empty string fails as well, because its
                        ' length is 0.
                        If dbresult.Length < 14 Then
                            MsgBox(StringTable.ResolveString(-896955694))
                            db.Close()
                            Me.Show()
                            Me.TabControl1.SelectTab(9)
                            Me.TextBox12.Focus()
                            Exit Sub
                        End If
                    End If
                End While
                dblistdbreader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' Runs on every call that passed validation, whatever options are checked, and copies the
        ' stored values back into the form's fields. A DBNull column leaves its field unchanged,
        ' and with several rows the last non-null value wins.
        Try
            Dim dblistdbsql As String = StringTable.ResolveString(-896954300)
            Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
            Dim dblistdbreader As SqlCeDataReader
            dblistdbcommand.ExecuteNonQuery()
            dblistdbreader = dblistdbcommand.ExecuteReader
            While dblistdbreader.Read
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935117))) Then
                    Me.txt2Standard_MainDir.Text = dblistdbreader.Item(StringTable.ResolveString(-896935117))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935130))) Then
                    Me.txt2Additional_Maindir.Text = dblistdbreader.Item(StringTable.ResolveString(-896935130))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927987))) Then
                    Me.txtout.Text = dblistdbreader.Item(StringTable.ResolveString(-896927987))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935081))) Then
                    Me.txtreport.Text = dblistdbreader.Item(StringTable.ResolveString(-896935081))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935089))) Then
                    Me.txtGlobalmaxOthersDays.Text = dblistdbreader.Item(StringTable.ResolveString(-896935089))
                End If
            End While
            dblistdbreader.Close()
            db.Close()
            ' The command keeps its binding to db and only its text changes; db is closed above
            ' and reopened before the second read runs.
            dblistdbcommand.CommandText = StringTable.ResolveString(-896954092)
            db.Open()
            dblistdbreader = dblistdbcommand.ExecuteReader
            While dblistdbreader.Read
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896935089))) Then
                    ' Only the one column is copied from this second query, into the field that
                    ' the 14-day validation block focuses on failure.
                    Me.value_tsmGlobalmaxWithin14Days.Text = dblistdbreader.Item(StringTable.ResolveString(-896935089))
                End If
            End While
            dblistdbreader.Close()
            db.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Each block below opens db itself and closes it at its end. Each one first closes it in
        ' case the block before it failed before its Close.
        Try
            db.Close()
            db.Open()
            Dim dblistdbsql As String = StringTable.ResolveString(-896955882)
            Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
            Dim dblistdbreader As SqlCeDataReader
            dblistdbcommand.ExecuteNonQuery()
            dblistdbreader = dblistdbcommand.ExecuteReader
            While dblistdbreader.Read
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896926694))) Then
                    ' This stored value sets number_serverbackupversion, which becomes the timer
                    ' interval in minutes when a run starts further down.
                    Me.number_serverbackupversion.Value = dblistdbreader.Item(StringTable.ResolveString(-896926694))
                End If
            End While
            dblistdbreader.Close()
            db.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            db.Close()
            db.Open()
            Dim dblistdbsql As String = StringTable.ResolveString(-896955864)
            Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
            Dim dblistdbreader As SqlCeDataReader
            dblistdbcommand.ExecuteNonQuery()
            dblistdbreader = dblistdbcommand.ExecuteReader
            While dblistdbreader.Read
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896926663))) Then
                    ' The column value is assigned to Checked through late-bound conversion to
                    ' Boolean. A value that cannot convert throws, and the Catch below shows the
                    ' message and skips the rest of this block.
                    Me.chkPpropertiesDifferentsourcetargets.Checked = dblistdbreader.Item(StringTable.ResolveString(-896926663))
                End If
            End While
            dblistdbreader.Close()
            db.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            db.Close()
            db.Open()
            Dim dblistdbsql As String = StringTable.ResolveString(-896955802)
            Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
            Dim dblistdbreader As SqlCeDataReader
            dblistdbcommand.ExecuteNonQuery()
            dblistdbreader = dblistdbcommand.ExecuteReader
            While dblistdbreader.Read
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896926605))) Then
                    Me.Chkbxencrypt.Checked = dblistdbreader.Item(StringTable.ResolveString(-896926605))
                End If
            End While
            dblistdbreader.Close()
            db.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            db.Close()
            db.Open()
            Dim dblistdbsql As String = StringTable.ResolveString(-896955460)
            Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
            Dim dblistdbreader As SqlCeDataReader
            dblistdbcommand.ExecuteNonQuery()
            dblistdbreader = dblistdbcommand.ExecuteReader
            While dblistdbreader.Read
                ' One row fills many controls. Each column is tested for DBNull separately, so a
                ' null in one column leaves its control as it was while the others still update. A
                ' conversion error in any column stops the remaining assignments of that row.
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928552))) Then
                    Me.Chkbxgenerell1000.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928552))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927975))) Then
                    Me.CheckBox3.Checked = dblistdbreader.Item(StringTable.ResolveString(-896927975))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928574))) Then
                    Me.CheckBox7.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928574))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928713))) Then
                    Me.chk2Do_Backup_Additional_dir.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928713))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928681))) Then
                    Me.chkDoBackupGlobalMaxOnDemand.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928681))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928652))) Then
                    Me.chkDoBackupGlobalMaxWithin14Days.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928652))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928645))) Then
                    Me.chkDoBackupGlobalmaxOthers.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928645))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928502))) Then
                    Me.chkdobackupinfinite.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928502))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928418))) Then
                    Me.DobackupOwnCustom1.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928418))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928414))) Then
                    Me.DobackupOwnCustom2.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928414))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927987))) Then
                    Me.TextBox13.Text = dblistdbreader.Item(StringTable.ResolveString(-896927987))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927950))) Then
                    Me.chkGlobalmaxBevorteststarts.Checked = dblistdbreader.Item(StringTable.ResolveString(-896927950))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927964))) Then
                    Me.chkGlobalmaxConsoleOutput.Checked = dblistdbreader.Item(StringTable.ResolveString(-896927964))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896928537))) Then
                    Me.chkGlobalmaxProgressinTitle.Checked = dblistdbreader.Item(StringTable.ResolveString(-896928537))
                End If

                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927954))) Then
                    Me.chkGlobalmaxDoDebug.Checked = dblistdbreader.Item(StringTable.ResolveString(-896927954))
                End If
                If Not IsDBNull(dblistdbreader.Item(StringTable.ResolveString(-896927920))) Then
                    Me.chkGlobalmaxShowControlls.Checked = dblistdbreader.Item(StringTable.ResolveString(-896927920))
                End If

            End While
            dblistdbreader.Close()
            db.Close()
        Catch ex As Exception
            ' Unlike the other blocks, this one puts a resolved prefix in front of the error
            ' message.
            MsgBox(StringTable.ResolveString(-896955425) & ex.Message)
        End Try
        ' Ten non-query statements run in a fixed order on one open connection. The Catch below is
        ' empty, so the first failing statement skips all those after it without any message, and
        ' the method goes on to the start or stop path.
        Try
            db.Close()
            db.Open()
            Dim dblistdbsql As String = StringTable.ResolveString(-896955449)
            Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            dblistdbsql = StringTable.ResolveString(-896955424)
            dblistdbcommand = New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            dblistdbsql = StringTable.ResolveString(-896955636)
            dblistdbcommand = New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            dblistdbsql = StringTable.ResolveString(-896955608)
            dblistdbcommand = New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            dblistdbsql = StringTable.ResolveString(-896955532)
            dblistdbcommand = New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            dblistdbsql = StringTable.ResolveString(-896956266)
            dblistdbcommand = New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            dblistdbsql = StringTable.ResolveString(-896956234)
            dblistdbcommand = New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            dblistdbsql = StringTable.ResolveString(-896956208)
            dblistdbcommand = New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            dblistdbsql = StringTable.ResolveString(-896956164)
            dblistdbcommand = New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            dblistdbsql = StringTable.ResolveString(-896956410)
            dblistdbcommand = New SqlCeCommand(dblistdbsql, db)
            dblistdbcommand.ExecuteNonQuery()
            db.Close()
        Catch ex As Exception
        End Try
        ' success is the exit condition of the polling loop below: it stays 0 until a read returns
        ' a non-null, non-zero value.
        Dim success As Int32 = 0
        Dim dbupdate As New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956376))
        ' Called before the state test, so both the stop path and the start path begin with all
        ' backup threads killed; the stop path calls it a second time.
        JobController.KillAllBackupThreads()
        _localWorker.WorkerReportsProgress = True
        ' The label text is the run state. The start path sets this same resolved text when a run
        ' begins, so a click or close while a run is active lands here and stops it.
        If myrealbackupthread.Text = StringTable.ResolveString(-896956342) Then
            JobController.KillAllBackupThreads()
            _extraCheckTimer.Enabled = False
            myrealbackupthread.BackColor = Color.White
            myrealbackupthread.Text = StringTable.ResolveString(-896947859)
            ' Both start buttons are enabled again here; the start path disabled them, so this is
            ' what lets a new run begin.
            ButtonbackupstartenProgram.Enabled = True
            ButtonBackupstartenProfile.Enabled = True
            mastertimerlabel.Text = StringTable.ResolveString(-896947859)
            ' CancelAsync only requests cancellation from each of the ten workers. A worker stops
            ' when its own code checks for it, so this path goes on without waiting for any of
            ' them to finish.
            _localWorker.CancelAsync()
            _ftpWorker.CancelAsync()
            _dropboxWorker.CancelAsync()
            _cloudmeWorker.CancelAsync()
            _tonlineWorker.CancelAsync()
            _stratoWorker.CancelAsync()
            _eundeWorker.CancelAsync()
            _various1Worker.CancelAsync()
            _various2Worker.CancelAsync()
            _ownWorker.CancelAsync()
            ' Lets pending UI messages, such as repaints of the reset label and buttons, run
            ' before IntegrityChecker is stopped and the stop message is logged.
            Application.DoEvents()
            IntegrityChecker.Enabled = False
            IntegrityChecker.Stop()
            txtSystemout.AppendText(StringTable.ResolveString(-896956289))
        Else
            ' runvergleich stays True through the whole start branch and is set back to False at
            ' its end, also when neither idle text matched. The early exit after a failed job-list
            ' read leaves it True.
            runvergleich = True
            ' A run starts only when the label shows one of two resolved idle texts; the first is
            ' the text the stop path writes. Any other text skips straight to the end of this
            ' branch.
            If myrealbackupthread.Text = StringTable.ResolveString(-896947859) Or myrealbackupthread.Text = StringTable.ResolveString(-896956004) Then
                txtSystemout.AppendText(StringTable.ResolveString(-896955979))
                ' The start stamp is written and both buttons disabled before polling, so a second
                ' click cannot start another run while this one waits.
                WriteStartStamp()
                ButtonbackupstartenProgram.Enabled = False
                ButtonBackupstartenProfile.Enabled = False
                Application.DoEvents()
                ' Polls the database until success is non-zero. There is no limit on attempts, so
                ' the loop ends only when a read gives a non-null, non-zero value. DoEvents on
                ' each pass keeps the window responsive while it waits.
                While success = 0
                    Try
                        dbupdate.Open()
                        Dim updatesql As String = StringTable.ResolveString(-896955939)
                        Dim updatecommand As New SqlCeCommand(updatesql, dbupdate)
                        updatecommand.ExecuteNonQuery()
                        ' Every row is read and each non-null value overwrites success, so with
                        ' several rows the last one decides: a 0 in the last row keeps the loop
                        ' polling.
                        Dim datenbankreader As SqlCeDataReader = updatecommand.ExecuteReader
                        While datenbankreader.Read
                            If Not IsDBNull(datenbankreader.Item(StringTable.ResolveString(-896940644))) Then
                                success = datenbankreader.Item(StringTable.ResolveString(-896940644))
                            End If
                        End While
                        datenbankreader.Close()
                        dbupdate.Close()
                        ' The 500 ms pause blocks the UI thread and happens only after a
                        ' successful read; after an exception the loop retries at once with no
                        ' pause.
                        Thread.Sleep(500)
                        txtSystemout.AppendText(StringTable.ResolveString(-896955905))
                    Catch ex As Exception
                        ' dbupdate is closed here so that the next pass can call Open on a closed
                        ' connection again.
                        dbupdate.Close()
                        txtSystemout.AppendText(ex.Message)
                    End Try
                    Application.DoEvents()
                End While
                txtSystemout.AppendText(StringTable.ResolveString(-896955929))
                Try
                    ' Reached only once success is non-zero. This statement runs once, and an
                    ' error from it is only logged to txtSystemout, so the job list is still
                    ' rebuilt.
                    dbupdate.Open()
                    Dim updatesql As String = StringTable.ResolveString(-896956137)
                    Dim updatecommand As New SqlCeCommand(updatesql, dbupdate)
                    updatecommand.ExecuteNonQuery()
                    dbupdate.Close()
                Catch ex As Exception
                    txtSystemout.AppendText(ex.Message)
                End Try
                Try
                    ' The list is cleared before the read. If the read fails, the method returns
                    ' with an empty list, both start buttons still disabled and _extraCheckTimer not
                    ' started.
                    lvwJobs.Items.Clear()
                    ' dbcheck is a new connection used only for the job-list read, separate from
                    ' db and dbupdate.
                    Dim dbcheck As New SqlCeConnection(StringTable.ResolveString(-896954356) & datenbankpfad & StringTable.ResolveString(-896956376))
                    dbcheck.Open()
                    Dim dblistdbsql As String = StringTable.ResolveString(-896956097)
                    Dim dblistdbcommand As New SqlCeCommand(dblistdbsql, dbcheck)
                    Dim dblistdbreader As SqlCeDataReader
                    dblistdbcommand.ExecuteNonQuery()
                    dblistdbreader = dblistdbcommand.ExecuteReader
                    While dblistdbreader.Read
                        ' Each row's job name goes into lvwJobs and is registered with
                        ' JobController, so the list view and the registered jobs are rebuilt from
                        ' the same rows in the same order.
                        lvwJobs.Items.Add(dblistdbreader.Item(StringTable.ResolveString(-896933764)))
                        JobController.RegisterJob(dblistdbreader.Item(StringTable.ResolveString(-896933764)))
                    End While
                    dblistdbreader.Close()
                    dbcheck.Close()
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
                ' The interval is number_serverbackupversion in minutes converted to milliseconds:
                ' a value of 5 gives 60000 * 5 = 300000 ms. Convert.ToInt32 throws an
                ' OverflowException for values above 35791, because 35792 minutes exceed
                ' Int32.MaxValue milliseconds.
                _extraCheckTimer.Interval = Convert.ToInt32(60000 * Me.number_serverbackupversion.Value)
                _extraCheckTimer.Enabled = True
                ' Setting the running text here is what sends the next click, or a form close,
                ' into the stop path above.
                myrealbackupthread.Text = StringTable.ResolveString(-896956342)
                mastertimerlabel.Text = StringTable.ResolveString(-896956074)
                myrealbackupthread.BackColor = Color.OrangeRed

            End If
            ' Runs after a started run and after a skipped one, but not after the stop path or the
            ' early exit on a failed job-list read. BackupIDLEToolStripMenuItem is enabled and
            ' runvergleich cleared only here.
            Application.DoEvents()
            BackupIDLEToolStripMenuItem.Enabled = True
            runvergleich = False
        End If
    End Sub
End Class
