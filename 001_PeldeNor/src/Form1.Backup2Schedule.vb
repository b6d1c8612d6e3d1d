' Runs on each tick of the backup timer to decide whether the second backup schedule is due and,
' if so, to start the enabled background workers. Each tick reads the schedule settings from a
' local SQL Server Compact database: weekday flags, an hour value, a minute value, an incremental
' flag and one enable flag per worker. Those values also update several form labels. The current
' hour, minute and weekday are then compared with the settings. Only when all three match are the
' enabled workers started with RunWorkerAsync, so the backup work runs on those workers' threads
' and not in this handler. All settings are re-read on every tick, so database edits take effect
' at the next tick.
Imports System
Imports System.Threading
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports System.Xml.XPath
Imports Starksoft.Net.Ftp
Imports System.IO.IsolatedStorage
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Threading.Thread
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Timer Tick handler; sender and e are not used. Each tick opens one connection and runs the
    ''' settings query. The schedule can fire only if a tick falls inside the configured minute. A
    ''' timer interval longer than sixty seconds can therefore pass over it, and a shorter one can
    ''' reach the start code several times within that minute.
    ''' </summary>
    Private Sub CheckScheduledBackups(sender As Object, e As EventArgs) Handles _backup2Timer.Tick
        '**** Verbindung zur Datenbank öffnen
        Dim conn As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956376))
        ' Open is outside the Try block. If the connection cannot be opened, the exception is not
        ' written to TextBox1; it propagates out of the Tick handler and nothing below runs.
        conn.Open()


        ' Holds the SQL text of the settings query; it is assigned inside the Try.
        Dim benutzerdaten As String

        '***** String zum Lesen der Daten von Datenbank
        '***** Defaultwert setzten für  options (biwenn 0 dann kein Ergebniss in options, default dan nicht verändern)

        Dim machmontag As Boolean = False
        ' Every weekday flag starts False on each tick. A day whose column is NULL, or a result
        ' with no rows, therefore never triggers a backup.
        Dim machdienstag As Boolean = False
        Dim machmittwoch As Boolean = False
        Dim machdonnerstag As Boolean = False
        Dim machfreitag As Boolean = False
        Dim machsamstag As Boolean = False
        Dim machsonntag As Boolean = False

        ' mintime is later compared with the current hour and maxtime with the current minute. The
        ' defaults 55 and 66 lie outside 0–23 and 0–59, so without a non-NULL database value for
        ' both, the time test below can never succeed and no worker is started.
        Dim mintime As Integer = 55
        Dim maxtime As Integer = 66

        Dim starttime As Boolean = False

        ' One enable flag per worker, each defaulting to False. A worker runs only when its column
        ' holds a non-NULL value that converts to True. The order of these flags is the order in
        ' which the target label is built and the workers are started.
        Dim backupworker As Boolean = False
        Dim omwcrmworker As Boolean = False
        Dim gsworker As Boolean = False
        Dim docworker As Boolean = False
        Dim zdbworker As Boolean = False
        Dim dabworker As Boolean = False
        Dim backupaccessworker As Boolean = False
        Dim backupdrive As Boolean = False
        Dim worker14aktiv As Boolean = False
        Dim worker15aktiv As Boolean = False

        '***** Command ausführen und Reader starten
        Try


            ' Every column name looked up below must exist in this query's result. Reader.Item
            ' with an unknown name throws, which jumps to the Catch and leaves the remaining
            ' settings at their defaults.
            benutzerdaten = StringResolver.ResolveString(-896957758)

            Dim command1 = New SqlCeCommand(benutzerdaten, conn)

            command1.ExecuteNonQuery()
            ' Rows are consumed in the order the query returns them. If more than one row comes
            ' back, each non-NULL column of a later row overwrites the value taken from an earlier
            ' row, so the last row wins column by column.
            Dim Reader As SqlCeDataReader = command1.ExecuteReader

            '****** Reader einlesen
            While Reader.Read()

                '****** Benutzerdaten einlesen
                '****** Daten aus Datenbankfeld nach richtigen Datentypen konvertieren und in richtige Formen bringen
                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927809))) Then
                    ' A value CBool cannot convert throws InvalidCastException. That ends the loop
                    ' at this column, and every setting not yet read keeps its default.
                    machmontag = CBool(Reader.Item(StringResolver.ResolveString(-896927809)))
                    ' The weekday label mirrors the flag only when the column is non-NULL. For a
                    ' NULL column the label keeps the enabled state it had after an earlier tick.
                    _monLabel.Enabled = machmontag
                End If

                ' Same pattern for each remaining weekday: a flag column paired with the label of
                ' the same day.
                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927834))) Then
                    machdienstag = CBool(Reader.Item(StringResolver.ResolveString(-896927834)))
                    _dieLabel.Enabled = machdienstag
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927832))) Then
                    machmittwoch = CBool(Reader.Item(StringResolver.ResolveString(-896927832)))
                    _mitLabel.Enabled = machmittwoch
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927789))) Then
                    machdonnerstag = CBool(Reader.Item(StringResolver.ResolveString(-896927789)))
                    _donLabel.Enabled = machdonnerstag
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927782))) Then
                    machfreitag = CBool(Reader.Item(StringResolver.ResolveString(-896927782)))
                    _freLabel.Enabled = machfreitag
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927795))) Then
                    machsamstag = CBool(Reader.Item(StringResolver.ResolveString(-896927795)))
                    _samLabel.Enabled = machsamstag
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927756))) Then
                    machsonntag = CBool(Reader.Item(StringResolver.ResolveString(-896927756)))
                    _sonLabel.Enabled = machsonntag
                End If

                ' A stored mintime of 22 and maxtime of 30 make the schedule fire during ticks
                ' between 22:30:00 and 22:30:59, as traced at the time test further down.
                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896928528))) Then
                    mintime = CInt(Reader.Item(StringResolver.ResolveString(-896928528)))
                End If

                ' maxtime holds the minute of the start time, despite its name. Its default of 66
                ' stays in place when the column is NULL.
                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927766))) Then
                    maxtime = CInt(Reader.Item(StringResolver.ResolveString(-896927766)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896928536))) Then
                    ' backup2inkrementell is a form field, not a local. Unlike the locals, which
                    ' are reset on every tick, it keeps its previous value when the column is
                    ' NULL.
                    backup2inkrementell = CBool(Reader.Item(StringResolver.ResolveString(-896928536)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927776))) Then
                    starttime = CBool(Reader.Item(StringResolver.ResolveString(-896927776)))
                End If

                ' Each worker flag follows the weekday pattern: a NULL column leaves the False
                ' default, so that worker stays off for this tick.
                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927910))) Then
                    backupworker = CBool(Reader.Item(StringResolver.ResolveString(-896927910)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927926))) Then
                    omwcrmworker = CBool(Reader.Item(StringResolver.ResolveString(-896927926)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896927880))) Then
                    gsworker = CBool(Reader.Item(StringResolver.ResolveString(-896927880)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896928763))) Then
                    docworker = CBool(Reader.Item(StringResolver.ResolveString(-896928763)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896928731))) Then
                    zdbworker = CBool(Reader.Item(StringResolver.ResolveString(-896928731)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896928699))) Then
                    dabworker = CBool(Reader.Item(StringResolver.ResolveString(-896928699)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896928657))) Then
                    backupaccessworker = CBool(Reader.Item(StringResolver.ResolveString(-896928657)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896928474))) Then
                    backupdrive = CBool(Reader.Item(StringResolver.ResolveString(-896928474)))
                End If

                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896928438))) Then
                    worker14aktiv = CBool(Reader.Item(StringResolver.ResolveString(-896928438)))
                End If

                ' Last column read in the loop. An exception at any earlier column skips this one,
                ' so worker15aktiv stays False on that tick.
                If Not IsDBNull(Reader.Item(StringResolver.ResolveString(-896929136))) Then
                    worker15aktiv = CBool(Reader.Item(StringResolver.ResolveString(-896929136)))
                End If
            End While
            ' On the exception path this line is skipped, and the next statement to run is the
            ' conn.Close after the Catch.
            Reader.Close()
            ' Pauses the executing thread for half a second after the reader is closed. If the
            ' timer raises Tick on the UI thread, the form does not respond during the pause. This
            ' line only runs on the success path.
            System.Threading.Thread.Sleep(500)
        Catch ex As Exception
            ' Query and conversion errors are appended to TextBox1 with no separator added here,
            ' and they do not stop the handler. Execution continues with whatever values were read
            ' before the failure.
            TextBox1.AppendText(ex.Message)
        End Try
        ' Runs on both the success path and the caught-exception path, because the Catch does not
        ' rethrow.
        conn.Close()

        ' The label text is rebuilt from empty on every tick, so a target switched off in the
        ' database disappears from the label at the next tick.
        _backup2TargetLabel.Text = String.Empty
        ' The first flag assigns the text and every later flag appends to it. Because the label
        ' was just cleared, appending to it gives the same result as assigning, whichever flag
        ' happens to be the first True one.
        If backupworker = True Then
            _backup2TargetLabel.Text = StringResolver.ResolveString(-896964374)
            ' This handler only ever enables omw_nachrichten and never disables it. Once any
            ' worker flag has been True on some tick, it stays enabled even after all flags are
            ' switched off.
            omw_nachrichten.Enabled = True
        End If
        ' Same pattern for each further worker: append its fragment and enable omw_nachrichten.
        If omwcrmworker = True Then
            _backup2TargetLabel.Text = _backup2TargetLabel.Text & StringResolver.ResolveString(-896964578)
            omw_nachrichten.Enabled = True
        End If
        If gsworker = True Then
            _backup2TargetLabel.Text = _backup2TargetLabel.Text & StringResolver.ResolveString(-896964595)
            omw_nachrichten.Enabled = True
        End If
        If docworker = True Then
            _backup2TargetLabel.Text = _backup2TargetLabel.Text & StringResolver.ResolveString(-896964548)
            omw_nachrichten.Enabled = True
        End If
        If zdbworker = True Then
            _backup2TargetLabel.Text = _backup2TargetLabel.Text & StringResolver.ResolveString(-896964561)
            omw_nachrichten.Enabled = True
        End If
        If dabworker = True Then
            _backup2TargetLabel.Text = _backup2TargetLabel.Text & StringResolver.ResolveString(-896964519)
            omw_nachrichten.Enabled = True
        End If
        If backupaccessworker = True Then
            _backup2TargetLabel.Text = _backup2TargetLabel.Text & StringResolver.ResolveString(-896964535)
            omw_nachrichten.Enabled = True
        End If
        If backupdrive = True Then
            _backup2TargetLabel.Text = _backup2TargetLabel.Text & StringResolver.ResolveString(-896964484)
            omw_nachrichten.Enabled = True
        End If
        If worker14aktiv = True Then
            _backup2TargetLabel.Text = _backup2TargetLabel.Text & StringResolver.ResolveString(-896964201)
            omw_nachrichten.Enabled = True
        End If
        ' Fragments are concatenated with no separator added here. With only gsworker and
        ' worker15aktiv True, the label shows the gsworker fragment followed directly by the
        ' worker15aktiv fragment.
        If worker15aktiv = True Then
            _backup2TargetLabel.Text = _backup2TargetLabel.Text & StringResolver.ResolveString(-896964210)
            omw_nachrichten.Enabled = True
        End If

        ' time supplies the hour and minute for the schedule test, and timeday supplies the
        ' weekday. The clock is read twice, one call after the other.
        Dim timeday As DateTime = DateTime.Now
        Dim time As DateTime = DateTime.Now


        ' Shows the configured hour and minute joined by resolved fragments. With the defaults the
        ' label reads 55 and 66, the values that can never match the clock.
        _backup2TimeLabel.Text = mintime & StringResolver.ResolveString(-896964186) & maxtime & StringResolver.ResolveString(-896964181)

        ' The hour must equal mintime and the minute must equal maxtime; seconds are ignored.
        ' Example: with mintime 7, maxtime 5 and a clock of 07:05:42, both comparisons hold and
        ' the weekday chain is entered. At 07:06:00 the minute is 6 and nothing starts. VB's And
        ' evaluates both comparisons.
        If mintime = time.Hour And maxtime = time.Minute Then

            ' Only one branch of this ElseIf chain can match, because today has a single
            ' DayOfWeek. Example: on Monday with machmontag False and machdienstag True, the first
            ' test fails on the flag and the second on the weekday, so no workers start.
            If machmontag = True And timeday.DayOfWeek = DayOfWeek.Monday Then
                ' These three labels are set to enabled only; this handler never disables them
                ' again.
                _backup2SubtitleLabel.Enabled = True
                _backup2TitleLabel.Enabled = True
                _backup2PathLabel.Enabled = True

                ' Flags map to workers as follows: backupworker to _backup2Worker, omwcrmworker to
                ' _backup2FtpWorker, gsworker to _backup2DropboxWorker, docworker to
                ' _backup2CloudmeWorker, zdbworker to _backup2TonlineWorker, dabworker to
                ' _backup2StratoWorker, backupaccessworker to _backup2EundeWorker, backupdrive to
                ' _backup2Various1Worker, worker14aktiv to _backup2Various2Worker and
                ' worker15aktiv to _backup2OwnWorker.
                If backupworker = True Then
                    Try
                        ' RunWorkerAsync returns at once, so all enabled workers run concurrently.
                        ' If a worker is still busy, RunWorkerAsync throws
                        ' InvalidOperationException and the empty Catch swallows it silently. A
                        ' worker that already finished within the same minute would be started
                        ' again by a later tick.
                        _backup2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If omwcrmworker = True Then
                    Try
                        ' Start failures are discarded without any message, unlike query errors,
                        ' which go to TextBox1.
                        _backup2FtpWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If gsworker = True Then
                    Try
                        _backup2DropboxWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If docworker = True Then
                    Try
                        _backup2CloudmeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If zdbworker = True Then
                    Try
                        _backup2TonlineWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If dabworker = True Then
                    Try
                        _backup2StratoWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupaccessworker = True Then
                    Try
                        _backup2EundeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupdrive = True Then
                    Try
                        _backup2Various1Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker14aktiv = True Then
                    Try
                        _backup2Various2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                ' worker15aktiv is the last flag checked, so _backup2OwnWorker is always the last
                ' worker started in a branch.
                If worker15aktiv = True Then
                    Try
                        _backup2OwnWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If

            ElseIf machdienstag = True And timeday.DayOfWeek = DayOfWeek.Tuesday Then
                ' The Tuesday branch is identical to the Monday branch except for the flag and
                ' weekday tested. Any change to the worker list must be repeated in all seven
                ' branches to keep the days consistent.
                _backup2SubtitleLabel.Enabled = True
                _backup2TitleLabel.Enabled = True
                _backup2PathLabel.Enabled = True

                If backupworker = True Then
                    Try
                        _backup2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If omwcrmworker = True Then
                    Try
                        _backup2FtpWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If gsworker = True Then
                    Try
                        _backup2DropboxWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If docworker = True Then
                    Try
                        _backup2CloudmeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If zdbworker = True Then
                    Try
                        _backup2TonlineWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If dabworker = True Then
                    Try
                        _backup2StratoWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupaccessworker = True Then
                    Try
                        _backup2EundeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupdrive = True Then
                    Try
                        _backup2Various1Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker14aktiv = True Then
                    Try
                        _backup2Various2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker15aktiv = True Then
                    Try
                        _backup2OwnWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If

            ElseIf machmittwoch = True And timeday.DayOfWeek = DayOfWeek.Wednesday Then
                ' The Wednesday branch follows the same sequence, enabling the three labels first
                ' and then starting each enabled worker.
                _backup2SubtitleLabel.Enabled = True
                _backup2TitleLabel.Enabled = True
                _backup2PathLabel.Enabled = True

                If backupworker = True Then
                    Try
                        _backup2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If omwcrmworker = True Then
                    Try
                        _backup2FtpWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If gsworker = True Then
                    Try
                        _backup2DropboxWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If docworker = True Then
                    Try
                        _backup2CloudmeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If zdbworker = True Then
                    Try
                        _backup2TonlineWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If dabworker = True Then
                    Try
                        _backup2StratoWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupaccessworker = True Then
                    Try
                        _backup2EundeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupdrive = True Then
                    Try
                        _backup2Various1Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker14aktiv = True Then
                    Try
                        _backup2Various2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker15aktiv = True Then
                    Try
                        _backup2OwnWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If

            ElseIf machdonnerstag = True And timeday.DayOfWeek = DayOfWeek.Thursday Then
                ' The Thursday branch follows the same sequence; its empty Catch blocks behave as
                ' described for Monday.
                _backup2SubtitleLabel.Enabled = True
                _backup2TitleLabel.Enabled = True
                _backup2PathLabel.Enabled = True

                If backupworker = True Then
                    Try
                        _backup2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If omwcrmworker = True Then
                    Try
                        _backup2FtpWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If gsworker = True Then
                    Try
                        _backup2DropboxWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If docworker = True Then
                    Try
                        _backup2CloudmeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If zdbworker = True Then
                    Try
                        _backup2TonlineWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If dabworker = True Then
                    Try
                        _backup2StratoWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupaccessworker = True Then
                    Try
                        _backup2EundeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupdrive = True Then
                    Try
                        _backup2Various1Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker14aktiv = True Then
                    Try
                        _backup2Various2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker15aktiv = True Then
                    Try
                        _backup2OwnWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If

            ElseIf machfreitag = True And timeday.DayOfWeek = DayOfWeek.Friday Then
                ' The Friday branch is reached only when machfreitag is True and today is Friday.
                _backup2SubtitleLabel.Enabled = True
                _backup2TitleLabel.Enabled = True
                _backup2PathLabel.Enabled = True

                If backupworker = True Then
                    Try
                        _backup2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If omwcrmworker = True Then
                    Try
                        _backup2FtpWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If gsworker = True Then
                    Try
                        _backup2DropboxWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If docworker = True Then
                    Try
                        _backup2CloudmeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If zdbworker = True Then
                    Try
                        _backup2TonlineWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If dabworker = True Then
                    Try
                        _backup2StratoWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupaccessworker = True Then
                    Try
                        _backup2EundeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupdrive = True Then
                    Try
                        _backup2Various1Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker14aktiv = True Then
                    Try
                        _backup2Various2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker15aktiv = True Then
                    Try
                        _backup2OwnWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If

            ElseIf machsamstag = True And timeday.DayOfWeek = DayOfWeek.Saturday Then
                ' The Saturday branch follows the same sequence and flag-to-worker mapping.
                _backup2SubtitleLabel.Enabled = True
                _backup2TitleLabel.Enabled = True
                _backup2PathLabel.Enabled = True

                If backupworker = True Then
                    Try
                        _backup2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If omwcrmworker = True Then
                    Try
                        _backup2FtpWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If gsworker = True Then
                    Try
                        _backup2DropboxWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If docworker = True Then
                    Try
                        _backup2CloudmeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If zdbworker = True Then
                    Try
                        _backup2TonlineWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If dabworker = True Then
                    Try
                        _backup2StratoWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupaccessworker = True Then
                    Try
                        _backup2EundeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupdrive = True Then
                    Try
                        _backup2Various1Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker14aktiv = True Then
                    Try
                        _backup2Various2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker15aktiv = True Then
                    Try
                        _backup2OwnWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If


            ElseIf machsonntag = True And timeday.DayOfWeek = DayOfWeek.Sunday Then
                ' The Sunday branch is the last in the chain. If its test fails too, the handler
                ' ends without starting anything, and the labels set above keep the values they
                ' already had.
                _backup2SubtitleLabel.Enabled = True
                _backup2TitleLabel.Enabled = True
                _backup2PathLabel.Enabled = True

                If backupworker = True Then
                    Try
                        _backup2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If omwcrmworker = True Then
                    Try
                        _backup2FtpWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If gsworker = True Then
                    Try
                        _backup2DropboxWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If docworker = True Then
                    Try
                        _backup2CloudmeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If zdbworker = True Then
                    Try
                        _backup2TonlineWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If dabworker = True Then
                    Try
                        _backup2StratoWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupaccessworker = True Then
                    Try
                        _backup2EundeWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If backupdrive = True Then
                    Try
                        _backup2Various1Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker14aktiv = True Then
                    Try
                        _backup2Various2Worker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If
                If worker15aktiv = True Then
                    Try
                        ' The final start in the final branch. After it the handler returns, and
                        ' the schedule is evaluated again only on the next timer tick.
                        _backup2OwnWorker.RunWorkerAsync()
                    Catch ex As Exception

                    End Try
                End If

            End If

        End If


    End Sub

End Class
