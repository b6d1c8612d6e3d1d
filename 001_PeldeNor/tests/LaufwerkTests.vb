' The drive watcher the window creates (Form1.FieldsAndDispose SetDriveWatcher, Form1.ComparisonAndDriveWatch OnDriveInserted) and the
' handover watcher (Form1.ComparisonAndDriveWatch LoadResultFile).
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
        Dim anzeige As String = programm.Auf(Function(f) PeldeNor.My.MyProject.Forms.DriveStatusForm.labBLoc7.Text)
        Assert.Equal(laufwerk.Name & " : " & laufwerk.DriveType.ToString(), anzeige)
    End Sub

    ' The hand-over file "force" in CommonApplicationData: once it is created, the job logs that and
    ' selects the entry its first line names in the backup2 list of the own target.
    <Fact>
    Public Sub HandoverFileSelectsTheEntryItNames()
        Dim datei As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "force")
        programm.Auf(Sub(f)
                         f.RichTextBox1.Clear()
                         f._backup2OwnListBox.Items.Clear()
                         f._backup2OwnListBox.Items.AddRange({"/daten/a", "/daten/b"})
                     End Sub)
        File.WriteAllText(datei, "/daten/b" & vbCr & "/daten/a")
        Try
            Assert.True(Programm.Warte(Function() programm.Auf(Function(f) CStr(f._backup2OwnListBox.SelectedItem)) = "/daten/b", 10))
            Assert.Equal("Folder'force' created." & vbCrLf, programm.Auf(Function(f) f.RichTextBox1.Text))
        Finally
            File.Delete(datei)
            programm.Auf(Sub(f) f._backup2OwnListBox.Items.Clear())
        End Try
    End Sub
End Class
