' Helpers of the main window's job tests: reach the window's role-named parts by name, raise the
' events of its components as they raise them themselves.
Public Module Hauptfenster
    Private Const Alle As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ' A control, menu item or component of the window by its name (WithEvents fields are properties).
    Public Function Teil(fenster As Form1, name As String) As Object
        Return GetType(Form1).GetProperty(name, Alle).GetValue(fenster)
    End Function

    ' Runs code on the window's thread without waiting, as the message loop runs a click: a message
    ' box the job shows stays open until the test closes it.
    Public Sub Klicke(programm As Programm, code As Action(Of Form1))
        programm.Fenster.BeginInvoke(Sub() code(programm.Fenster))
    End Sub

    Public Sub KlickeAuf(programm As Programm, name As String)
        Klicke(programm, Sub(f) CallByName(Teil(f, name), "PerformClick", CallType.Method))
    End Sub

    ' Raises an event of a component through its own On... method (Timer.OnTick, NotifyIcon.OnMouseDoubleClick, ...).
    Public Sub Loese(ziel As Object, methode As String, argument As EventArgs)
        Try
            ziel.GetType().GetMethod(methode, Alle, Nothing, {argument.GetType()}, Nothing).Invoke(ziel, {argument})
        Catch ex As Reflection.TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    ' Runs a method on a thread of its own, as a worker or the system calls it; gives the exception
    ' it ended with, or Nothing.
    Public Function AufEigenemFaden(methode As Reflection.MethodInfo, ziel As Object, argumente As Object(), sekunden As Integer) As Exception
        Dim fehler As Exception = Nothing
        Dim faden As New Threading.Thread(Sub()
                                              Try
                                                  methode.Invoke(ziel, argumente)
                                              Catch ex As Reflection.TargetInvocationException
                                                  fehler = ex.InnerException
                                              End Try
                                          End Sub)
        faden.Start()
        Assert.True(faden.Join(sekunden * 1000))
        Return fehler
    End Function

    ' The exception a job on the window's thread ends with (Mono's Invoke hands it on wrapped).
    Public Function Fehler(programm As Programm, code As Action(Of Form1)) As Exception
        Dim ausnahme As Exception = Record.Exception(Sub() programm.Auf(code))
        While TypeOf ausnahme Is Reflection.TargetInvocationException
            ausnahme = ausnahme.InnerException
        End While
        Return ausnahme
    End Function
End Module
