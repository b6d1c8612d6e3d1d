' PeldeNor's start: its Main (the My application with Form1 as main window) on a thread of its own.
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheMainWindowRunsLoadAndClosesCleanly()
        Dim fehler As Exception = Nothing
        Dim programm As New Threading.Thread(
            Sub()
                Try
                    GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
                Catch ex As Exception
                    fehler = ex
                End Try
            End Sub)
        programm.SetApartmentState(Threading.ApartmentState.STA)
        programm.Start()
        Dim fenster As Form1 = Nothing
        Dim ende As Date = Now.AddSeconds(30)
        While fenster Is Nothing AndAlso Now < ende
            fenster = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
            Threading.Thread.Sleep(100)
        End While
        Assert.NotNull(fenster)
        Dim sichtbar As Boolean = False, steuerelemente As Integer = 0, tray As Boolean = False
        fenster.Invoke(Sub()
                           sichtbar = fenster.Visible
                           steuerelemente = fenster.Controls.Count
                           tray = fenster._trayIcon.Visible
                       End Sub)
        Assert.True(sichtbar)
        Assert.True(steuerelemente > 300)
        Assert.True(tray)
        fenster.Invoke(Sub() fenster.Close())
        Assert.True(programm.Join(20000))
        Assert.Null(fehler)
    End Sub
End Class
