' File search of the indexing workers: Suche(path, True) collects the files below path that fit
' the pattern, Dateien() gives the files collected so far.
Public Class DateiSuche
    Private ReadOnly muster As String
    Private ReadOnly gefunden As New List(Of IO.FileInfo)

    Public Sub New(muster As String)
        Me.muster = muster
    End Sub

    Public Sub Suche(pfad As String, unterordner As Boolean)
        Dim tiefe As IO.SearchOption = If(unterordner, IO.SearchOption.AllDirectories, IO.SearchOption.TopDirectoryOnly)
        gefunden.AddRange(New IO.DirectoryInfo(pfad).GetFiles(muster, tiefe))
    End Sub

    Public Function Dateien() As List(Of IO.FileInfo)
        Return gefunden
    End Function
End Class
