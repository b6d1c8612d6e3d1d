' PeldeNor's start: its Main (the My application with Form1 as main window) on a thread of its own.
' It runs in the collection of the shared program, which thus is the first window thread of the process
' (Mono's Windows Forms posts the workers' completion through a control of the first window thread).
<Collection("Programm")>
Public Class StartTests
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    ' Mono's window system is not safe for two window threads at work at once: the shared program
    ' waits while this one runs.
    <Fact>
    Public Sub StartShowsTheMainWindowRunsLoadAndClosesCleanly()
        Datenbank.Neu()
        Dim vorher As List(Of Form1) = Application.OpenForms.OfType(Of Form1)().ToList()
        Dim fehler As Exception = Nothing
        ' Windows keeps an Application.ThreadException handler for the thread that added it, Mono for the
        ' whole process: the handler this program adds goes when it ends, so that the shared program's stays alone.
        Dim ausnahmen As Reflection.FieldInfo = GetType(Application).GetField("ThreadException", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim behandler As Object = ausnahmen.GetValue(Nothing)
        Dim ruhe As New Threading.ManualResetEvent(False)
        programm.Fenster.BeginInvoke(Sub() ruhe.WaitOne())
        Try
            fehler = Starte(vorher)
        Finally
            ruhe.Set()
            ausnahmen.SetValue(Nothing, behandler)
        End Try
        Assert.Null(fehler)
    End Sub

    ' Starts the program, checks its window and closes it; gives the exception its Main ended with.
    Private Function Starte(vorher As List(Of Form1)) As Exception
        Dim fehler As Exception = Nothing
        Dim start As New Threading.Thread(
            Sub()
                Try
                    GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
                Catch ex As Exception
                    fehler = ex
                End Try
            End Sub)
        start.SetApartmentState(Threading.ApartmentState.STA)
        start.Start()
        Dim fenster As Form1 = Programm.Gestartet(vorher)
        Assert.NotNull(fenster)
        Dim steuerelemente As Integer = 0, tray As Boolean = False
        fenster.Invoke(Sub()
                           steuerelemente = fenster.Controls.Count
                           tray = fenster._trayIcon.Visible
                       End Sub)
        Assert.True(steuerelemente > 300)
        Assert.True(tray)
        ' Closing shows the scheduler's message first (its job list is empty), which is closed too.
        fenster.BeginInvoke(Sub() fenster.Close())
        Assert.True(Programm.Warte(Function()
                                       Programm.SchliesseDialoge()
                                       Return Not start.IsAlive
                                   End Function, 30))
        Return fehler
    End Function
End Class
