' Toggles a database setting whenever CheckBox4 changes state, by opening a SQL Server Compact
' connection built around datenbankpfad and running one of two stored commands.
Imports System.Data.SqlServerCe
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs fmt7 if CheckBox4 is checked, else fmt10; datenbankpfad must be set first.
    ''' </summary>
    Private Sub RunDatabaseCommand(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged

        ' The connection string is resource fmt0, then datenbankpfad, then fmt1. Open sits outside
        ' the Try blocks, so a failure to open leaves this handler unhandled.
        Dim sqlceConnection As New SqlCeConnection(My.Resources.fmt0 & datenbankpfad & My.Resources.fmt1)

        Dim query As String = ""
        sqlceConnection.Open()

        ' Checked runs fmt7 and unchecked runs fmt10. A command error only shows its message, and
        ' the connection is still closed afterwards.
        If CheckBox4.Checked Then
            Try
                query = My.Resources.fmt7
                Dim comm = New SqlCeCommand(query, sqlceConnection)
                comm.ExecuteNonQuery()
            Catch eS As Exception
                MsgBox(eS.Message)
            End Try
        Else
            Try
                query = My.Resources.fmt10
                Dim comm = New SqlCeCommand(query, sqlceConnection)
                comm.ExecuteNonQuery()
            Catch eS As Exception
                MsgBox(eS.Message)
            End Try
        End If
        sqlceConnection.Close()

    End Sub
End Class
