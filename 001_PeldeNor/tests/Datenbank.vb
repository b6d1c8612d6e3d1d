Imports System.Data.SqlServerCe

' PeldeNor's database Correction.sdf beside the program, made from the shipped schema as the README says.
Public Module Datenbank
    ' The same path as Form1.datenbankpfad.
    Public ReadOnly Property Datei As String = AppDomain.CurrentDomain.BaseDirectory & "Correction.sdf"

    Private gemacht As Boolean

    ' Made once per test run: the programs the tests start share it.
    Public Sub Neu()
        If gemacht Then Return
        gemacht = True
        For Each teil As String In {"-wal", "-shm"}
            File.Delete(Datei & teil)
        Next
        File.WriteAllBytes(Datei, New Byte() {})
        Using verbindung As New SqlCeConnection("Data Source=" & Datei)
            verbindung.Open()
            Call New SqlCeCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Correction.sql")), verbindung).ExecuteNonQuery()
        End Using
    End Sub
End Module
