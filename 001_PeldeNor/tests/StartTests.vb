' PeldeNor's start: its Main (the My application with Form1 as main window) on a thread of its own.
Public Class StartTests
    ' Closes the dialogs the program opens on the way (the exception dialog of the Load that stops at a
    ' hidden text, the message of the scheduler when the window closes), as a user would.
    Private Shared Sub SchliesseDialoge()
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not TypeOf f Is Form1).ToList()
            dialog.BeginInvoke(Sub() dialog.Close())
        Next
    End Sub

    <Fact>
    Public Sub StartShowsTheMainWindowRunsLoadAndClosesCleanly()
        Datenbank.Neu()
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
        While (fenster Is Nothing OrElse Not fenster.IsHandleCreated) AndAlso Now < ende
            SchliesseDialoge()
            fenster = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
            Threading.Thread.Sleep(200)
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
        fenster.BeginInvoke(Sub() fenster.Close())
        ende = Now.AddSeconds(30)
        While programm.IsAlive AndAlso Now < ende
            SchliesseDialoge()
            Threading.Thread.Sleep(200)
        End While
        Assert.False(programm.IsAlive)
        Assert.Null(fehler)
    End Sub
End Class
