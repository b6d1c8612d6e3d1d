' The ad panel of the main window (Form1.Backup2OwnCloud) and the balloon it shows at the tray icon (Form1.Backup2Tonline).
<Collection("Programm")>
Public Class WerbungTests
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    ' The ping goes to a hidden host name and fails before any network is used; the balloon for the
    ' unreachable case is shown.
    <Fact>
    Public Sub AdButtonShowsTheNetworkBalloon()
        KlickeAuf(programm, "_adButton")
        Assert.True(Programm.Warte(Function() Programm.Dialoge().Any(Function(d) d.GetType().Name = "BalloonWindow"), 10))
        Aufraeumen()
    End Sub

    <Fact>
    Public Sub ClickOnTheBalloonShowsTheWindow()
        Assert.True(programm.Auf(Function(f)
                                     f.Hide()
                                     Loese(f._trayIcon, "OnBalloonTipClicked", EventArgs.Empty)
                                     Return f.Visible
                                 End Function))
    End Sub

    ' Each link opens a web page whose address is a hidden text (the logo: the program it starts):
    ' the start fails there.
    <Theory>
    <InlineData("_logoPictureBox")>
    <InlineData("_adPictureBox1")>
    <InlineData("_adPictureBox2")>
    <InlineData("_adPictureBox3")>
    <InlineData("_adPictureBox4")>
    <InlineData("_adLinkLabel")>
    Public Sub WebLinkStopsAtItsHiddenAddress(name As String)
        Dim ausnahme As Exception = Fehler(programm, Sub(f)
                                                         Dim link As Object = Teil(f, name)
                                                         If TypeOf link Is LinkLabel Then
                                                             Loese(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(CType(link, LinkLabel).Links(0)))
                                                         Else
                                                             Loese(link, "OnClick", EventArgs.Empty)
                                                         End If
                                                     End Sub)
        Assert.IsType(Of InvalidOperationException)(ausnahme)
        Assert.Contains("Process.Start", ausnahme.StackTrace)
    End Sub

    ' The Strato logo starts ExternalProgram.exe from the working folder, where there is none.
    <Fact>
    Public Sub StratoLogoStartsAProgramThatIsNotThere()
        Dim ausnahme As Exception = Fehler(programm, Sub(f) Loese(f._stratoLogoPictureBox, "OnClick", EventArgs.Empty))
        Assert.IsType(Of ComponentModel.Win32Exception)(ausnahme)
        Assert.Contains("Process.Start", ausnahme.StackTrace)
    End Sub
End Class
