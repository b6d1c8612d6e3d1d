' The ten target check boxes of the main window: each one sets its own flag (Form1.ComparisonAndDriveWatch, Form1.Backup2Cloudme, Form1.Backup2Tonline,
' Form1.Backup2Strato, Form1.Backup2OwnCloud), which the file watcher reads.
<Collection("Programm")>
Public Class OptionenTests
    Private ReadOnly programm As Programm

    Private Shared ReadOnly Flaggen As String() = {"BackupFiles", "BackupLogs", "BackupDocuments", "CloudmeEnabled", "CheckTimestamps", "IsOptionChecked", "ceue", "OptionEightChecked", "OptionNineChecked", "EnableImportIndex"}

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    Private Shared Function Gesetzt(f As Form1, flagge As String) As Boolean
        Return CBool(GetType(Form1).GetField(flagge).GetValue(f))
    End Function

    ' All flags set, the box checked and unchecked: only its flag falls; checked again, it is set.
    <Theory>
    <InlineData("_localCheckBox", "BackupFiles")>
    <InlineData("_ftpCheckBox", "BackupLogs")>
    <InlineData("_cloudmeCheckBox", "CloudmeEnabled")>
    <InlineData("_tonlineCheckBox", "CheckTimestamps")>
    <InlineData("_stratoCheckBox", "IsOptionChecked")>
    <InlineData("_eundeCheckBox", "ceue")>
    <InlineData("_various1CheckBox", "OptionEightChecked")>
    <InlineData("_various2CheckBox", "OptionNineChecked")>
    <InlineData("_ownCheckBox", "EnableImportIndex")>
    Public Sub CheckBoxSetsOnlyItsOwnFlag(name As String, flagge As String)
        Dim nachAus As String() = Nothing, nachAn As Boolean
        programm.Auf(Sub(f)
                         Dim box As CheckBox = CType(Teil(f, name), CheckBox)
                         For Each andere As String In Flaggen
                             GetType(Form1).GetField(andere).SetValue(f, True)
                         Next
                         box.Checked = True
                         box.Checked = False
                         nachAus = Flaggen.Where(Function(n) Gesetzt(f, n)).ToArray()
                         box.Checked = True
                         nachAn = Gesetzt(f, flagge)
                         box.Checked = False
                     End Sub)
        Assert.Equal(Flaggen.Where(Function(n) n <> flagge), nachAus)
        Assert.True(nachAn)
    End Sub

    ' The Dropbox box needs dw.exe beside the program: without it the box is unchecked again, the
    ' user told and the options window opened; with it the flag is set.
    <Fact>
    Public Sub DropboxCheckBoxNeedsDwExe()
        Klicke(programm, Sub(f) f._dropboxCheckBox.Checked = True)
        Assert.StartsWith("External Device Support benötigt die Datei dw.exe.", Meldung(10))
        Programm.SchliesseDialoge()
        Assert.NotNull(Offen(Of Form2)(10))
        Aufraeumen()
        Assert.False(programm.Auf(Function(f) f._dropboxCheckBox.Checked OrElse f.BackupDocuments))

        ' Beside the program as the tests load it (a shadow copy in a temporary folder).
        Dim dw As String = Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "dw.exe")
        File.WriteAllBytes(dw, New Byte() {})
        Try
            Klicke(programm, Sub(f) f._dropboxCheckBox.Checked = True)
            Assert.True(Programm.Warte(Function() programm.Auf(Function(f) f.BackupDocuments), 10))
        Finally
            Aufraeumen()
            programm.Auf(Sub(f) f._dropboxCheckBox.Checked = False)
            File.Delete(dw)
        End Try
    End Sub
End Class
