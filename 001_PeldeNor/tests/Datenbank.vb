Imports System.Data.SqlServerCe

' PeldeNor's database Correction.sdf beside the program, made from the shipped schema as the README says.
Public Module Datenbank
    ' The same path as Form1.datenbankpfad.
    Public ReadOnly Property Datei As String = AppDomain.CurrentDomain.BaseDirectory & "Correction.sdf"

    Public Sub Neu()
        File.WriteAllBytes(Datei, New Byte() {})
        Using verbindung As New SqlCeConnection("Data Source=" & Datei)
            verbindung.Open()
            Call New SqlCeCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Correction.sql")), verbindung).ExecuteNonQuery()
        End Using
    End Sub
End Module
