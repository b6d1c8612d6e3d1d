''' <summary>
''' Monitort kontinuierlich Dateien und Ordner und wirft Ereignisse aus, sobald etwas geändert wurde.
''' </summary>
Public NotInheritable Class FileWatcherManager

#Region "Ereignisse"

    ''' <summary>
    ''' Raised through Raise from every watcher's Changed event; only changes that pass the
    ''' NotifyFilter set in CreateWatcher reach it.
    ''' </summary>
    Public Event Changed As EventHandler(Of System.IO.FileSystemEventArgs)

    Public Event Created As EventHandler(Of System.IO.FileSystemEventArgs)

    Public Event Deleted As EventHandler(Of System.IO.FileSystemEventArgs)

    Public Event Updated As EventHandler(Of EventArgs)

    ''' <summary>
    ''' Carries the ErrorEventArgs of a watcher's Error event, such as when its internal buffer
    ''' overflows and events are lost.
    ''' </summary>
    Public Event InternalError As EventHandler(Of System.IO.ErrorEventArgs)

    ''' <summary>
    ''' Raised at the start of Watcher_Renamed, so subscribers are notified before any of the
    ''' database commands for that rename run.
    ''' </summary>
    Public Event Renamed As EventHandler(Of System.IO.RenamedEventArgs)

#End Region

#Region "Initialisierung"

    ''' <summary>
    ''' Eine Liste aller hinzugefügten Watcher
    ''' </summary>
    Dim watchers As New List(Of System.IO.FileSystemWatcher)
    ''' <summary>
    ''' Starts with an empty watchers list; folders are added afterwards through AddWatchPath or
    ''' AddWatcher.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Initialisiert eine neue Instanz Watcher
    ''' </summary>
    ''' <param name="folders">Die Ordner, die überwacht werden sollen: Unterordner werden automatisch ebenfalls überwacht</param>
    Public Sub New(ByVal folders As String())
        ' Chains to the parameterless constructor; the watchers list already exists from its field
        ' initializer.
        Me.New()
        Dim Path As String

        ' Each folder gets its own watcher with AddWatchPath's default filter. A folder that does
        ' not exist makes the FileSystemWatcher constructor throw, which ends construction while
        ' the watchers created before it stay enabled.
        For Each Path In folders
            Me.AddWatchPath(Path)
        Next
    End Sub

    ''' <summary>
    ''' Initialisiert eine neue Instanz Watcher
    ''' </summary>
    ''' <param name="folders">Die Ordner, die überwacht werden sollen: Unterordner werden automatisch ebenfalls überwacht</param>
    ''' <param name="filter">Der Filter, der verwendet werden soll. z.B. "*.txt"</param>
    Public Sub New(ByVal folders As String(), ByVal filter As String)
        Me.New()
        Dim folder As String
        ' Same as the other constructor, but every folder shares the one filter that was passed
        ' in.
        For Each folder In folders
            Me.AddWatcher(folder, filter)
        Next
    End Sub
#End Region

#Region "Punlic Methods"

    ''' <summary>
    ''' Fügt einen Ordner zur Überwachung hinzu
    ''' </summary>
    ''' <param name="Path">Der Pfad des Ordners</param>
    Public Sub AddWatchPath(ByVal Path As String)
        ' The filter comes from StringResolver and is the same for every folder added this way.
        Me.AddWatcher(Path, StringResolver.ResolveString(-896958327))
    End Sub

    ''' <summary>
    ''' Fügt einen Ordner zur Überwachung hinzu
    ''' </summary>
    ''' <param name="folder">Der Pfad des Ordners</param>
    ''' <param name="filter">Der Filter, der verwendet werden soll. z.B. "*.txt"</param>
    Public Sub AddWatcher(ByVal folder As String, ByVal filter As String)

        ' CreateWatcher returns an already enabled watcher, so events can arrive before this Add
        ' completes. Adding the same folder twice creates two watchers, and each event is then
        ' raised twice.
        watchers.Add(CreateWatcher(folder, filter))

    End Sub


    ''' <summary>
    ''' Entfernt einen Ordner aus der Überwachung
    ''' </summary>
    ''' <param name="Path">Der Pfad des Ordners</param>
    Public Sub RemoveWatchPath(ByVal Path As String)
        Try
            For Each watcher As System.IO.FileSystemWatcher In watchers
                ' Matches by exact string comparison with the Path the watcher was created with,
                ' so a path that differs only by a trailing separator or by letter case is not
                ' matched.
                If watcher.Path = Path Then
                    ' Raising is switched off before Dispose so this watcher delivers no further
                    ' events to the handlers.
                    watcher.EnableRaisingEvents = False
                    watcher.Dispose()
                    watchers.Remove(watcher)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Beendet die Überwachung aller Ordner und entfernt alle Watcher.
    ''' </summary>
    Public Sub StopWatching()
        Dim watcher As System.IO.FileSystemWatcher
        For Each watcher In watchers
            ' Only switches raising off; the watchers are not disposed here.
            watcher.EnableRaisingEvents = False
        Next
        watchers.Clear()
        ' Lets the Windows Forms message loop process pending messages, including UI calls that
        ' Raise marshalled with Invoke.
        Application.DoEvents()
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Builds one watcher, wires all five of its events to this instance's handlers and returns it
    ''' already running; AddWatcher is its only caller.
    ''' </summary>
    Private Function CreateWatcher(ByVal Path As String, ByVal Filter As String) As System.IO.FileSystemWatcher

        Dim w As New System.IO.FileSystemWatcher(Path, Filter)

        ' Only file and directory name changes are reported, so creations, deletions and renames
        ' come through, while content or attribute edits are not watched.
        w.NotifyFilter = IO.NotifyFilters.FileName Or IO.NotifyFilters.DirectoryName

        ' 8192 * 8 = 65,536 bytes, eight times the 8,192-byte default, so more events can queue up
        ' before the Error event reports an overflow.
        w.InternalBufferSize = 8192 * 8

        ' Handlers are attached before EnableRaisingEvents so no early event goes unhandled.
        AddHandler w.Changed, New IO.FileSystemEventHandler(AddressOf Watcher_Changed)
        AddHandler w.Created, New IO.FileSystemEventHandler(AddressOf Watcher_Created)
        AddHandler w.Deleted, New IO.FileSystemEventHandler(AddressOf Watcher_Deleted)
        AddHandler w.Error, New IO.ErrorEventHandler(AddressOf Watcher_Error)
        AddHandler w.Renamed, New IO.RenamedEventHandler(AddressOf Watcher_Renamed)

        w.EnableRaisingEvents = True
        ' Extends watching to the whole subtree below Path.
        w.IncludeSubdirectories = True

        Return w
    End Function

#End Region

#Region "Private handlers"

    Private Sub Watcher_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' ChangedEvent is the backing delegate of the Changed event and is Nothing when nobody has
        ' subscribed; Raise handles that case.
        Me.Raise(sender, e, ChangedEvent)
    End Sub

    Private Sub Watcher_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        Me.Raise(sender, e, CreatedEvent)
    End Sub

    Private Sub Watcher_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        Me.Raise(sender, e, DeletedEvent)
    End Sub

    Private Sub Watcher_Updated(ByVal sender As Object, ByVal e As EventArgs)
        Me.Raise(sender, e, UpdatedEvent)
    End Sub

    Private Sub Watcher_Error(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        ' Forwards the watcher's error under the InternalError event.
        Me.Raise(sender, e, InternalErrorEvent)
    End Sub

    Private Sub Watcher_Renamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)

        ' Notifies subscribers first; the database work below runs afterwards on the same watcher
        ' thread.
        Me.Raise(sender, e, RenamedEvent)
        ' Despite its name, this holds the connection object; one connection is reused and opened
        ' and closed again for each command below.
        Dim sqllconnectionstring As New SqlServerCe.SqlCeConnection(StringResolver.ResolveString(-896998071))
        Dim sqllcommand As SqlServerCe.SqlCeCommand
        Dim lastchangeinist As String = String.Empty
        Dim newpathinist As String = String.Empty
        Dim oldpathinist As String = String.Empty
        ' The same replacement is applied to both the new and the old full path, so both are
        ' written in the same form.
        newpathinist = e.FullPath.Replace(StringResolver.ResolveString(-896958521), StringResolver.ResolveString(-896958513))
        oldpathinist = e.OldFullPath.Replace(StringResolver.ResolveString(-896958521), StringResolver.ResolveString(-896958513))
        ' This first command runs on every rename, whatever the Form1 flags say; its text is built
        ' by concatenating resolved fragments around the new and old paths.
        Try
            sqllconnectionstring.Open()
            sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896998784) & newpathinist & StringResolver.ResolveString(-896962767) & oldpathinist & StringResolver.ResolveString(-896958521), sqllconnectionstring)
            sqllcommand.ExecuteNonQuery()
            sqllconnectionstring.Close()
        Catch ex As Exception
            sqllconnectionstring.Close()
            Form1.RichTextBox4.AppendText(ex.Message)
        End Try
        ' Each of the following blocks runs only when its Form1 flag is True. All of them share
        ' the middle and closing fragments and differ only in the leading fragment.
        If Form1.BackupDocuments = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896960248) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        ' Same shape as the block above, gated by BackupLogs.
        If Form1.BackupLogs = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896960062) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        If Form1.BackupFiles = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896960122) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        ' Same shape, gated by CloudmeEnabled; several flags can be True at once, and each one
        ' adds its own command.
        If Form1.CloudmeEnabled = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896998693) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        If Form1.CheckTimestamps = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896998909) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        If Form1.IsOptionChecked = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896998837) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        ' Same shape, gated by ExtE.
        If Form1.ExtE = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896998480) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        If Form1.OptionEightChecked = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896998402) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        If Form1.OptionNineChecked = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896998612) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        ' This is the last gated command and is also built from the shared middle and closing
        ' fragments.
        If Form1.EnableImportIndex = True Then
            Try
                sqllconnectionstring.Open()
                sqllcommand = New SqlServerCe.SqlCeCommand(StringResolver.ResolveString(-896999278) & newpathinist & StringResolver.ResolveString(-896959276) & oldpathinist & StringResolver.ResolveString(-896998737), sqllconnectionstring)
                sqllcommand.ExecuteNonQuery()
                sqllconnectionstring.Close()
            Catch ex As Exception
                sqllconnectionstring.Close()
                Form1.RichTextBox4.AppendText(ex.Message)
            End Try
        End If
        ' Each block closes the connection whether it succeeds or fails, so it is always closed by
        ' the time it is disposed here.
        sqllconnectionstring.Dispose()
        ' Pumps pending UI messages before control returns to the watcher.
        Application.DoEvents()
    End Sub

#End Region

#Region "Raise events"

    ''' <summary>
    ''' Calls every subscriber of the given event delegate one at a time. A subscriber whose target
    ''' implements ISynchronizeInvoke and needs marshalling, such as a form, is called through
    ''' Invoke, which blocks until its thread has run it. Every other subscriber is called directly
    ''' on the watcher's thread.
    ''' </summary>
    Private Sub Raise(ByVal sender As Object, ByVal e As EventArgs, ByVal handler As [Delegate])
        Dim HandlerCalled As Boolean = False

        ' The delegate is Nothing when the event has no subscribers, and then nothing is called.
        If Not handler Is Nothing Then
            For Each d In handler.GetInvocationList
                ' Reset for each subscriber so the flag reflects only the current call.
                HandlerCalled = False

                Try
                    Dim syncInvoke As ComponentModel.ISynchronizeInvoke = TryCast(d.Target, ComponentModel.ISynchronizeInvoke)
                    If Not (syncInvoke Is Nothing) AndAlso syncInvoke.InvokeRequired Then
                        ' Set before the call so the catch below can tell whether the invocation
                        ' had already started.
                        HandlerCalled = True
                        syncInvoke.Invoke(d, New Object() {sender, e})
                    Else

                        HandlerCalled = True
                        Try
                            ' Exceptions thrown by a directly called subscriber are swallowed, so
                            ' the remaining subscribers are still called.
                            d.DynamicInvoke(New Object() {sender, e})
                        Catch ex As Exception
                        End Try


                    End If
                Catch ex As Reflection.TargetInvocationException
                    ' A second call is made only when the exception arose before HandlerCalled was
                    ' set, that is, before either invocation began.
                    If HandlerCalled = False Then d.DynamicInvoke(New Object() {sender, e})
                End Try
            Next
        End If

    End Sub

#End Region
End Class
