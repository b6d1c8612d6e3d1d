' The FTP login tests of the two wizards: Button1 of SettingsPanel (Form6, the restore wizard) and
' Button1 (TestFtpButton) of BackupTargetsPanel (Form7, the backup-job wizard), against the local server.
<Collection("Programm")>
Public Class FtpLoginTests
    Implements IDisposable

    Private ReadOnly programm As Programm
    Private ReadOnly server As New FtpServer()

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Dispose()
    End Sub

    <Fact>
    Public Sub SettingsPanelReportsTheLoginAndAWrongPassword()
        Assert.Equal("Verbindung Hergestellt", Klick(Function(f) Login(New Form6().SecondEntryPanel, FtpServer.Kennwort)))
        Assert.Equal("Verbindung Fehlgeschlagen", Klick(Function(f) Login(New Form6().SecondEntryPanel, "falsch")))
    End Sub

    ' Its two messages are hidden texts (both empty here); the server tells which one it was.
    <Fact>
    Public Sub BackupTargetsPanelLogsInWithItsFieldsAndReportsAWrongPassword()
        Klick(Function(f) Login(New Form7().SettingsPanel, FtpServer.Kennwort))
        Assert.True(Programm.Warte(Function() server.Protokoll.Contains("USER 'backup' logged in."), 10))
        Assert.DoesNotContain("failed login", server.Protokoll)
        Klick(Function(f) Login(New Form7().SettingsPanel, "falsch"))
        Assert.True(Programm.Warte(Function() server.Protokoll.Contains("USER 'backup' failed login."), 10))
        ' An empty port is answered by the failure message too, not by an exception.
        Assert.Equal("", Klick(Function(f)
                                   Dim panel As BackupTargetsPanel = New Form7().SettingsPanel
                                   Login(panel, FtpServer.Kennwort)
                                   panel.PortTextBox.Text = ""
                                   Return panel.TestFtpButton
                               End Function))
    End Sub

    Private Function Login(panel As SettingsPanel, kennwort As String) As Button
        panel.TextBox1.Text = "127.0.0.1"
        panel.TextBox2.Text = FtpServer.Benutzer
        panel.TextBox3.Text = kennwort
        panel.TextBox4.Text = CStr(server.Port)
        Return panel.Button1
    End Function

    Private Function Login(panel As BackupTargetsPanel, kennwort As String) As Button
        panel.HostTextBox.Text = "127.0.0.1"
        panel.UserNameTextBox.Text = FtpServer.Benutzer
        panel.FtpPasswordTextBox.Text = kennwort
        panel.PortTextBox.Text = CStr(server.Port)
        Return panel.TestFtpButton
    End Function

    ' Clicks the button on the window's thread as a user would, and gives the text of the message box
    ' that answers, closing it.
    Private Function Klick(knopf As Func(Of Form1, Button)) As String
        Dim button As Button = programm.Auf(knopf)
        programm.Fenster.BeginInvoke(Sub() Dialogfenster.Klick(button))
        Dim text As String = Nothing
        Assert.True(Programm.Warte(Function()
                                       Dim dialog As Form = Programm.SchliesseDialoge().FirstOrDefault()
                                       If dialog IsNot Nothing AndAlso text Is Nothing Then text = Inhalt(dialog)
                                       Return text IsNot Nothing AndAlso Programm.Dialoge().Count = 0
                                   End Function, 30))
        programm.Auf(Sub(f) button.FindForm().Dispose())
        Return text
    End Function
End Class
