' Holds Form1's shared state: backup option flags that start enabled (except runvergleich), a
' backup counter, the path to a SQL Server CE database file, and event-wired watcher and worker
' components created with the form, plus constructor and disposal.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports ProgressControls
Imports System.Runtime.InteropServices
Imports System.ComponentModel
#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Dim"
    Public BackupCounter As Integer = 0

    Public BackupFiles As Boolean = True
    Public BackupLogs As Boolean = True
    Public BackupDocuments As Boolean = True
    Public CloudmeEnabled As Boolean = True
    Public CheckTimestamps As Boolean = True
    Public OptionEightChecked As Boolean = True
    Public OptionNineChecked As Boolean = True
    Public EnableImportIndex As Boolean = True
    Public ceue As Boolean = True
    Public IsOptionChecked As Boolean = True
    Public backup2inkrementell As Boolean = True
    Public runvergleich As Boolean = False
    ''' <summary>
    ''' WithEvents lets this class's methods handle these objects' events through Handles clauses.
    ''' </summary>
    Friend WithEvents FileWatcher As New FileWatcherManager
    Friend WithEvents BackupWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' BaseDirectory usually ends with a path separator, so plain concatenation gives a full file
    ''' path.
    ''' </summary>
    Public datenbankpfad As String = System.AppDomain.CurrentDomain.BaseDirectory & "Correction.sdf"
    Friend WithEvents SetDriveWatcher As New DriveWatcher
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, and the Nothing check covers
            ' forms that never created them.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if component disposal throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
