' File search of the indexing workers: sf(path, True) collects the files below path that fit
' the pattern, sf() gives the files collected so far.
Public Class ay
    Private ReadOnly muster As String
    Private ReadOnly gefunden As New List(Of IO.FileInfo)

    Public Sub New(muster As String)
        Me.muster = muster
    End Sub

    Public Sub sf(pfad As String, unterordner As Boolean)
        Dim tiefe As IO.SearchOption = If(unterordner, IO.SearchOption.AllDirectories, IO.SearchOption.TopDirectoryOnly)
        gefunden.AddRange(New IO.DirectoryInfo(pfad).GetFiles(muster, tiefe))
    End Sub

    Public Function sf() As List(Of IO.FileInfo)
        Return gefunden
    End Function
End Class
