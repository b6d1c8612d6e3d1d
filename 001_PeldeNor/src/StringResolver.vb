' Stands in for the hidden string table: the program's texts are kept behind numeric ids that are
' not decoded here. Every id gives String.Empty, so a job that needs such a text stops there.
Public NotInheritable Class StringResolver
    Private Sub New()
    End Sub

    Public Shared Function ResolveString(id As Integer) As String
        Return String.Empty
    End Function
End Class
