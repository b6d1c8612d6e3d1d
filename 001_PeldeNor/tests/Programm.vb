' The tests share one window thread and one database file, so they run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' PeldeNor as its start runs it: its Main (the My application, Form1 as main window, the message loop)
' on a thread of its own, with Correction.sdf made from the shipped schema. The tests of the
' program's jobs share one running program and reach its window through Invoke.
Public Class Programm

    Public ReadOnly Property Fenster As Form1

    Public Sub New()
        Datenbank.Neu()
        Dim vorher As List(Of Form1) = Application.OpenForms.OfType(Of Form1)().ToList()
        Dim start As New Threading.Thread(Sub() GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        start.IsBackground = True
        start.SetApartmentState(Threading.ApartmentState.STA)
        start.Start()
        _Fenster = Gestartet(vorher)
    End Sub

    ' Waits for the main window of a program just started: its Load stops at its first line (a file
    ' whose name is a hidden text), the exception dialog shows and is closed as a user would, and the
    ' window comes up. Nothing may touch the window before its Load is over.
    Public Shared Function Gestartet(vorher As List(Of Form1)) As Form1
        Dim fenster As Form1 = Nothing
        Dim geladen As Boolean = False
        Warte(Function()
                  geladen = SchliesseDialoge().OfType(Of ThreadExceptionDialog)().Any() OrElse geladen
                  fenster = Application.OpenForms.OfType(Of Form1)().Except(vorher).FirstOrDefault()
                  Return geladen AndAlso fenster IsNot Nothing AndAlso fenster.Visible AndAlso Dialoge().Count = 0
              End Function, 60)
        Return fenster
    End Function

    ' Runs code on the window's thread, as the window's own events do.
    Public Function Auf(Of T)(code As Func(Of Form1, T)) As T
        Return CType(Fenster.Invoke(Function() code(Fenster)), T)
    End Function

    Public Sub Auf(code As Action(Of Form1))
        Fenster.Invoke(Sub() code(Fenster))
    End Sub

    ' The end of a job that Lauf ran: the exception it ended with, the texts of the message boxes it showed.
    Public Class Ende
        Public Fehler As Exception
        Public ReadOnly Meldungen As New List(Of String)
    End Class

    ' Starts the worker as its starter does (RunWorkerAsync on the window's thread) and waits for its end,
    ' closing the message boxes the job shows on the way as a user would.
    Public Function Lauf(worker As Func(Of Form1, ComponentModel.BackgroundWorker), Optional sekunden As Integer = 120) As Ende
        Return Verborgen(Function() Lauf2(worker, sekunden))
    End Function

    ' Mono's drawing library keeps one font map for all threads, so text that the window's thread
    ' draws while a job's message box draws on the job's thread can corrupt memory. The window is
    ' hidden (as in the tray) while the job runs and shown again after it.
    Public Function Verborgen(Of T)(code As Func(Of T)) As T
        Auf(Sub(f) f.Hide())
        Try
            Return code()
        Finally
            Auf(Sub(f) f.Show())
        End Try
    End Function

    Private Function Lauf2(worker As Func(Of Form1, ComponentModel.BackgroundWorker), sekunden As Integer) As Ende
        Dim w As ComponentModel.BackgroundWorker = Auf(Function(f) worker(f))
        Dim ergebnis As New Ende()
        Dim fertig As Boolean = False
        Dim beendet As ComponentModel.RunWorkerCompletedEventHandler = Sub(s, e)
                                                                          ergebnis.Fehler = e.Error
                                                                          fertig = True
                                                                      End Sub
        AddHandler w.RunWorkerCompleted, beendet
        Try
            Auf(Sub(f) w.RunWorkerAsync())
            Dim gesehen As New HashSet(Of Form)
            Assert.True(Warte(Function()
                                  For Each dialog As Form In SchliesseDialoge()
                                      If gesehen.Add(dialog) Then ergebnis.Meldungen.Add(Inhalt(dialog))
                                  Next
                                  Return fertig
                              End Function, sekunden), "The job did not end.")
        Finally
            RemoveHandler w.RunWorkerCompleted, beendet
        End Try
        Return ergebnis
    End Function

    ' The windows the program has open besides its main window (dialogs, message boxes).
    Public Shared Function Dialoge() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) Not TypeOf f Is Form1 AndAlso f.IsHandleCreated).ToList()
    End Function

    ' Closes them as a user would, and gives those it closed.
    Public Shared Function SchliesseDialoge() As List(Of Form)
        Dim offen As List(Of Form) = Dialoge()
        For Each dialog As Form In offen
            dialog.BeginInvoke(Sub() dialog.Close())
        Next
        Return offen
    End Function

    Public Shared Function Warte(bedingung As Func(Of Boolean), sekunden As Integer) As Boolean
        Dim ende As Date = Now.AddSeconds(sekunden)
        While Now < ende
            If bedingung() Then Return True
            Threading.Thread.Sleep(100)
        End While
        Return bedingung()
    End Function
End Class

<CollectionDefinition("Programm")>
Public Class ProgrammSammlung
    Implements ICollectionFixture(Of Programm)
End Class
