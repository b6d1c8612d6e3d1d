' Turns on or off a single flag for every stored path in a SQL Server Compact database, and opens
' the options window. The flag is the aktivieren column of the Pfade table, in the database file
' named by the datenbankpfad field. A pair of menu items stays opposite each other, and every
' change of the activate item's check state writes the matching value to the database. The file
' also declares an empty closing handler, three delegate types and a structure of two strings.
Imports Starksoft.Net.Ftp
Imports AppLimit.CloudComputing.SharpBox
Imports System.IO
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Data.SqlServerCe
Imports Ionic.Zip
Imports System.Reflection
Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Runs on every change of the check state, whether the user or code caused it; the two
    ''' branches differ only in the value written and in how the paired item is set.
    ''' </summary>
    Private Sub OnBackupCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmi_dateien_aktivieren.CheckedChanged
        If tsmi_dateien_aktivieren.Checked Then
            ' Checking activation clears the deactivate item, so the pair never shows both
            ' checked.
            tsmi_dateien_deaktivieren.Checked = False
            Dim filten As SqlCeCommand
            Dim verbindung As SqlCeConnection
            Dim pfad As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)

            If Not pfad.EndsWith("\") Then
                pfad += "\"
            End If
            ' The connection string holds only the data source, taken from the datenbankpfad field
            ' of this class.
            verbindung = New SqlCeConnection("Data Source=" & datenbankpfad & ";")
            Try
                verbindung.Open()
                ' No WHERE clause, so every row in Pfade gets the flag and activation applies to
                ' all stored paths at once.
                Dim befehl As String = "UPDATE Pfade SET aktivieren=1"
                filten = New SqlCeCommand(befehl, verbindung)
                filten.ExecuteNonQuery()
                verbindung.Close()
            Catch fehlermeldung As Exception
                ' Any failure, from opening the file to the update, is only shown in a message
                ' box, and the menu keeps the state the user picked.
                MsgBox(fehlermeldung.Message)

            Finally
                If filten IsNot Nothing Then filten.Dispose()
                verbindung.Dispose()
            End Try
        Else
            ' Unchecking activation checks the deactivate item, so exactly one of the pair ends up
            ' checked.
            tsmi_dateien_deaktivieren.Checked = True
            Dim filten As SqlCeCommand
            Dim verbindung As SqlCeConnection
            Dim pfad As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)

            If Not pfad.EndsWith("\") Then
                pfad += "\"
            End If
            verbindung = New SqlCeConnection("Data Source=" & datenbankpfad & ";")
            Try
                verbindung.Open()
                Dim befehl As String = "UPDATE Pfade SET aktivieren=0"
                filten = New SqlCeCommand(befehl, verbindung)
                filten.ExecuteNonQuery()
                verbindung.Close()
            Catch fehlermeldung As Exception
                MsgBox(fehlermeldung.Message)

            Finally
                If filten IsNot Nothing Then filten.Dispose()
                verbindung.Dispose()
            End Try


        End If


    End Sub

    Private Sub OnOptionsClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles _settingsMenuItem.Click
        Form2.Show()

    End Sub

    ''' <summary>
    ''' Has no Handles clause and an empty body, so it does nothing unless called directly.
    ''' </summary>
    Private Overloads Sub OnFormClosing(ByVal e As Object, ByVal [as] As System.ComponentModel.CancelEventArgs)

    End Sub

    Private Delegate Function CopyProgressCallback(ByVal totalFileSize As Long, ByVal totalBytesTransferred As Long, ByVal streamSize As Long, ByVal streamBytesTransferred As Long, ByVal streamNumber As Integer, ByVal callbackReason As Integer, ByVal sourceFile As Integer, ByVal destinationFile As Integer, ByVal data As Integer) As Long

    Private Structure CredentialPair
        Public FirstValue As String
        Public SecondValue As String
    End Structure

    Private Delegate Sub StatusCallback(ByVal text As String)

    Private Delegate Sub UiCallback(ByVal text As String)


End Class
