' The drive watcher the window creates (Form1.2 SetDriveWatcher, Form1.21 OnDriveInserted) and the
' handover watcher (Form1.21 LoadResultFile).
<Collection("Programm")>
Public Class LaufwerkTests
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    ' The watcher is made to forget a ready drive; its next poll finds it as newly inserted.
    <Fact>
    Public Sub InsertedDriveIsShownInTheWindow()
        Dim laufwerk As IO.DriveInfo = programm.Auf(
            Function(f)
                Dim bekannt = CType(GetType(DriveWatcher).GetField("known", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f.SetDriveWatcher), Dictionary(Of String, IO.DriveInfo))
                Dim erstes As IO.DriveInfo = bekannt.Values.First()
                bekannt.Remove(erstes.Name)
                f._usbLabel.Text = String.Empty
                Return erstes
            End Function)
        Assert.True(Programm.Warte(Function() programm.Auf(Function(f) f._usbLabel.Text) = laufwerk.Name, 10))
        Dim anzeige As String = programm.Auf(Function(f) AppContainer.GetForms().DriveStatusForm.labBLoc7.Text)
        Assert.Equal(laufwerk.Name & " : " & laufwerk.DriveType.ToString(), anzeige)
    End Sub

    ' The handover file "force" in CommonApplicationData is missing here: the job logs its start and
    ' the read error.
    <Fact>
    Public Sub HandoverWatcherReportsAMissingForceFile()
        Dim text As String = programm.Auf(
            Function(f)
                f.RichTextBox1.Clear()
                Loese(f._handoverWatcher, "OnCreated", New FileSystemEventArgs(WatcherChangeTypes.Created, Path.GetTempPath(), "force"))
                Return f.RichTextBox1.Text
            End Function)
        Dim zeilen As String() = text.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("Folder'force' created.", zeilen(0))
        Assert.Contains("force", zeilen(1))
        Assert.Equal(2, zeilen.Length)
    End Sub
End Class
