' What the tests of the windows need besides Programm: the rows of their databases, and the windows they open (message boxes, the
' exception dialog, the folder browser) seen and answered as a user would.
Public Module Dialogfenster

    ' The rows of a query, each as its columns' texts joined by "|".
    Public Function Zeilen(pfad As String, sql As String) As List(Of String)
        Dim ergebnis As New List(Of String)
        Using verbindung As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & pfad)
            verbindung.Open()
            Dim leser = New System.Data.SqlServerCe.SqlCeCommand(sql, verbindung).ExecuteReader()
            Dim spalten As Integer = -1
            While leser.Read()
                Dim werte As New List(Of String)
                Try
                    For i As Integer = 0 To 50
                        werte.Add(Convert.ToString(leser(i)))
                    Next
                Catch ex As IndexOutOfRangeException
                End Try
                ergebnis.Add(String.Join("|", werte))
            End While
            leser.Close()
        End Using
        Return ergebnis
    End Function

    ' Closes what a test left open, also what opens while another window closes, so that each test
    ' opens its windows anew. A closed window is gone from the program's default instances only once disposed.
    Public Sub Aufraeumen()
        Dim offen As New List(Of Form)
        Programm.Warte(Function()
                           offen.AddRange(Programm.SchliesseDialoge())
                           Return Programm.Dialoge().Count = 0 AndAlso offen.All(Function(f) f.IsDisposed OrElse f.Modal)
                       End Function, 20)
    End Sub

    ' Starts code on the window's thread without waiting for it, as a click does: a modal window it
    ' opens must be answered by the test, and an exception it raises shows the exception dialog as
    ' the message loop shows it.
    Public Sub Ausloesen(programm As Programm, code As Action(Of Form1))
        programm.Fenster.BeginInvoke(Sub()
                                         Try
                                             code(programm.Fenster)
                                         Catch ex As Exception
                                             Application.OnThreadException(ex)
                                         End Try
                                     End Sub)
    End Sub

    ' The open window of a type, once it is visible.
    Public Function Offen(Of T As Form)(sekunden As Integer) As T
        Dim fenster As T = Nothing
        Programm.Warte(Function()
                           fenster = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                           Return fenster IsNot Nothing
                       End Function, sekunden)
        Return fenster
    End Function

    ' Text of a message box or an exception dialog (the exception's message).
    Public Function Inhalt(fenster As Form) As String
        Dim feld = fenster.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If feld IsNot Nothing Then Return CStr(feld.GetValue(fenster))
        If TypeOf fenster Is ThreadExceptionDialog Then
            Dim details = Alle(fenster).OfType(Of TextBox)().FirstOrDefault()
            If details IsNot Nothing Then Return details.Text.Split(ControlChars.Lf)(0)
        End If
        Return fenster.Text
    End Function

    ' Waits for a message box or an exception dialog, closes it and gives its text; Nothing if none came.
    Public Function Meldung(sekunden As Integer) As String
        Dim fenster As Form = Nothing
        Programm.Warte(Function()
                           fenster = Programm.Dialoge().FirstOrDefault(Function(f) f.Visible AndAlso (TypeOf f Is ThreadExceptionDialog OrElse f.GetType().Name = "MessageBoxForm"))
                           Return fenster IsNot Nothing
                       End Function, sekunden)
        If fenster Is Nothing Then Return Nothing
        Dim text As String = Inhalt(fenster)
        fenster.Invoke(Sub() fenster.Close())
        Programm.Warte(Function() Not Programm.Dialoge().Contains(fenster), 5)
        Return text
    End Function

    ' All messages that come within the time, each closed as it comes.
    Public Function Meldungen(sekunden As Integer) As List(Of String)
        Dim texte As New List(Of String)
        Dim inhalt As String = Meldung(sekunden)
        While inhalt IsNot Nothing
            texte.Add(inhalt)
            inhalt = Meldung(2)
        End While
        Return texte
    End Function

    ' Answers the folder browser that the program opened: picks the folder and clicks OK, or
    ' cancels it when ordner is Nothing. Gives the dialog's description.
    Public Function WaehleOrdner(ordner As String, sekunden As Integer) As String
        Dim fenster As Form = Nothing
        Dim baum As TreeView = Nothing
        Programm.Warte(Function()
                           fenster = Programm.Dialoge().FirstOrDefault(Function(f) f.Visible AndAlso Alle(f).OfType(Of TreeView)().Any())
                           Return fenster IsNot Nothing
                       End Function, sekunden)
        Assert.NotNull(fenster)
        Dim beschreibung As String = ""
        fenster.Invoke(Sub()
                           baum = Alle(fenster).OfType(Of TreeView)().First()
                           beschreibung = String.Join(" ", Alle(fenster).OfType(Of Label)().Select(Function(l) l.Text))
                           If ordner Is Nothing Then
                               fenster.DialogResult = DialogResult.Cancel
                           Else
                               ' Mono's folder tree starts at the desktop; the pick is what its OK hands back.
                               Dim dialog As Object = baum.GetType().GetField("parentDialog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(baum)
                               GetType(FolderBrowserDialog).GetField("selectedPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(dialog, ordner)
                               fenster.DialogResult = DialogResult.OK
                           End If
                       End Sub)
        Programm.Warte(Function() Not Programm.Dialoge().Contains(fenster), 10)
        Return beschreibung
    End Function

    ' A mouse click on a control (a check box toggles, a picture box or label raises Click).
    Public Sub Klick(steuerelement As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(steuerelement, {EventArgs.Empty})
    End Sub

    ' A left mouse click on a control (raises MouseClick).
    Public Sub MausKlick(steuerelement As Control)
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(steuerelement, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    ' Waits until a condition read on the window's thread holds, e.g. the end of the handler that
    ' opened a dialog the test has answered.
    Public Function WarteAuf(programm As Programm, bedingung As Func(Of Form1, Boolean)) As Boolean
        Return Programm.Warte(Function() programm.Auf(bedingung), 10)
    End Function

    Public Function Alle(steuerelement As Control) As IEnumerable(Of Control)
        Return steuerelement.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Alle(c)))
    End Function

    Public Function NeuerOrdner() As String
        Dim ordner As String = Path.Combine(Path.GetTempPath(), "peldenor-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ordner)
        Return ordner
    End Function
End Module
