' The main window's comparison (Form1.ComparisonAndDriveWatch: its button waits for the server's ready flag, then
' BackgroundWorker4 records its change in the Log table) and its clear button (Form1.ResetBackupTables).
<Collection("Programm")>
Public Class VergleichTests
    Private ReadOnly programm As Programm

    Public Sub New(programm As Programm)
        Me.programm = programm
    End Sub

    ' The server's ready flag is set with SQL from outside, as the server would set it.
    <Fact>
    Public Sub ComparisonWaitsForTheServerThenTheWorkerEndsTheJob()
        Const Schluessel As String = "KEY_VAR IN ('vergleichstart', 'bereitvergleichproof')"
        Sql(Datenbank.Datei, "DELETE FROM Log; DELETE FROM SETTINGS WHERE " & Schluessel & "; INSERT INTO SETTINGS (KEY_VAR) VALUES ('vergleichstart'), ('bereitvergleichproof')")
        Dim protokoll As Func(Of String) = Function() programm.Auf(Function(f) f.RichTextBox1.Text)
        Try
            Klicke(programm, Sub(f)
                                 f.RichTextBox1.Clear()
                                 f._action10Button.PerformClick()
                             End Sub)
            Assert.True(Programm.Warte(Function() protokoll().Contains("*** "), 10))
            Sql(Datenbank.Datei, "UPDATE SETTINGS SET BOOL_VAR = 1 WHERE KEY_VAR = 'bereitvergleichproof'")
            Assert.True(Programm.Warte(Function() protokoll().Contains("Job beendet"), 10), protokoll())
            Assert.Contains("Server erwartet Synchronisierung.", protokoll())
            Assert.Equal({"vergleichstart=TRUE", "bereitvergleichproof=FALSE"}, Zeilen(Datenbank.Datei, "SELECT KEY_VAR || '=' || BOOL_VAR FROM SETTINGS WHERE " & Schluessel))
            Assert.Equal({"Source Value"}, Zeilen(Datenbank.Datei, "SELECT Eintrag FROM Log"))
        Finally
            Sql(Datenbank.Datei, "DELETE FROM Log; DELETE FROM SETTINGS WHERE " & Schluessel)
        End Try
    End Sub

    ' It empties the four tables first; SQLite, like SQL Server Compact, knows no DBCC CHECKIDENT
    ' (SQL Server's renumbering), so it stops there and reports that.
    <Fact>
    Public Sub ClearButtonEmptiesTheBackupsUpToTheRenumbering()
        For Each tabelle As String In {"Backupsätze", "Quellverzeichnisse", "Zielverzeichnisse", "CBSD_Backupsätze"}
            Sql(Datenbank.Datei, "DELETE FROM " & tabelle & "; INSERT INTO " & tabelle & " VALUES (1)")
        Next
        Ausloesen(programm, Sub(f) f.Button58.PerformClick())
        Assert.Contains("DBCC", Meldung(10))
        Assert.Equal({"0|0|0|0"}, Zeilen(Datenbank.Datei, "SELECT (SELECT COUNT(*) FROM Backupsätze), (SELECT COUNT(*) FROM Quellverzeichnisse), (SELECT COUNT(*) FROM Zielverzeichnisse), (SELECT COUNT(*) FROM CBSD_Backupsätze)"))
    End Sub
End Class
