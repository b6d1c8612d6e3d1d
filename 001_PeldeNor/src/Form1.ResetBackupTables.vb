' Handles three groups of form clicks: one button empties four backup-related tables in a SQL
' Server Compact database and restarts their identity numbering, one picture box starts an
' external program, and three picture boxes have a handler that does nothing.
Imports Starksoft.Net.Ftp
Imports Ionic.Zip
Imports AppLimit.CloudComputing.SharpBox
Imports System.Security.Cryptography
Imports System.Math
Imports System.Data.SqlServerCe

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub CreateDatabaseTables(sender As Object, e As EventArgs) Handles Button58.Click
        Dim cmd As New SqlCeCommand
        Dim cn As SqlCeConnection
        Dim strQuery As String = String.Empty
        cn = New SqlCeConnection

        cn = New SqlCeConnection("Data Source=" & datenbankpfad & "")
        cn.Open()

        ' Each statement runs as its own command with no transaction, so a failure leaves earlier
        ' deletes committed and skips every later statement.
        Try
            strQuery = "delete from Backupsätze"
            cmd = New SqlCeCommand(strQuery, cn)
            cmd.ExecuteNonQuery()

            strQuery = "delete from Quellverzeichnisse"

            cmd = New SqlCeCommand(strQuery, cn)
            cmd.ExecuteNonQuery()

            strQuery = "delete from Zielverzeichnisse"

            cmd = New SqlCeCommand(strQuery, cn)
            cmd.ExecuteNonQuery()

            strQuery = "delete from CBSD_Backupsätze"

            cmd = New SqlCeCommand(strQuery, cn)
            cmd.ExecuteNonQuery()

            ' All four tables are emptied before the first reseed, so a reseed that the engine
            ' rejects leaves no table unemptied; numbering then starts over on empty tables.
            strQuery = "DBCC CHECKIDENT (Backupsätze, RESEED, 0)"
            cmd = New SqlCeCommand(strQuery, cn)
            cmd.ExecuteNonQuery()
            strQuery = "DBCC CHECKIDENT (Quellverzeichnisse, RESEED, 0)"
            cmd = New SqlCeCommand(strQuery, cn)
            cmd.ExecuteNonQuery()
            strQuery = "DBCC CHECKIDENT (Zielverzeichnisse, RESEED, 0)"
            cmd = New SqlCeCommand(strQuery, cn)
            cmd.ExecuteNonQuery()
            strQuery = "DBCC CHECKIDENT (CBSD_Backupsätze, RESEED, 0)"
            cmd = New SqlCeCommand(strQuery, cn)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            cn.Close()
            MsgBox(ex.Message)
        End Try
        cn.Close()
    End Sub

    Private Sub LaunchExternalProgram2(sender As Object, e As EventArgs) Handles _stratoLogoPictureBox.Click
        Dim proc As New System.Diagnostics.Process()
        ' A bare file name has no folder, so Windows resolves it from the current directory or
        ' search path; if it is not found, Start throws here uncaught.
        proc.StartInfo.FileName = "ExternalProgram.exe"
        proc.Start()
    End Sub

    ''' <summary>
    ''' The empty body makes clicks on these three picture boxes do nothing.
    ''' </summary>
    Private Sub HandlePlaceholderClick(sender As Object, e As EventArgs) Handles _adPictureBox5.Click, _adPictureBox6.Click, _adPictureBox7.Click

    End Sub
End Class
