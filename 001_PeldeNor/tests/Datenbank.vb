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
        Schema(Datei, "Correction.sql")
    End Sub

    ' Makes (or makes again) a database file from a schema shipped beside the program, as the README says.
    Public Function Schema(datei As String, schemaDatei As String) As String
        For Each teil As String In {"", "-wal", "-shm"}
            File.Delete(datei & teil)
        Next
        File.WriteAllBytes(datei, New Byte() {})
        Sql(datei, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, schemaDatei)))
        Return datei
    End Function

    ' Runs SQL on a database file; the values are its parameters @p0, @p1, ...
    Public Sub Sql(datei As String, befehl As String, ParamArray werte() As Object)
        Using verbindung As New SqlCeConnection("Data Source=" & datei)
            verbindung.Open()
            Dim kommando As New SqlCeCommand(befehl, verbindung)
            For i As Integer = 0 To werte.Length - 1
                kommando.Parameters.AddWithValue("@p" & i, werte(i))
            Next
            kommando.ExecuteNonQuery()
        End Using
    End Sub
End Module
