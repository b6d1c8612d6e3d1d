' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which no machine here has.
' Only the members PeldeNor and BriviVia call; the work is handed on to SQLite through
' Mono.Data.Sqlite, so a .sdf file here is an SQLite database file.
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    ''' <summary>
    ''' Each class wraps one Mono.Data.Sqlite object and forwards its calls to it: a command reaches
    ''' SQLite through the connection's Inner field, the parameter collection adds straight to the
    ''' wrapped SqliteCommand's parameters, and a reader wraps whatever that command's ExecuteReader
    ''' returns.
    ''' </summary>
    Public Enum RepairOption
        DeleteCorruptedRows
        RecoverCorruptedRows
        RecoverAllOrFail
        RecoverAllPossibleRows
    End Enum

    Public Class SqlCeConnection
        Implements IDisposable

        Friend ReadOnly Inner As New SqliteConnection()
        Private text As String = String.Empty

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ' Like SQL Server Compact, a database file that does not exist is not made by Open, and a
        ' connection may write while another one reads (SQLite's write-ahead journal).
        Public Property ConnectionString As String
            Get
                Return text
            End Get
            Set(value As String)
                text = value
                ' As in SQL Server Compact, an empty connection string is taken here and fails at Open.
                If String.IsNullOrEmpty(value) Then Return
                Inner.ConnectionString = "Data Source=" & FilePath(value) & ";FailIfMissing=True;Journal Mode=Wal"
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

        ' The file named by "Data Source"; Windows separators are turned into this system's.
        Friend Shared Function FilePath(connectionString As String) As String
            Dim builder As New Common.DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            Dim source As Object = Nothing
            ' SQL Server Compact also takes the key written without a space ("DataSource").
            If Not builder.TryGetValue("Data Source", source) AndAlso Not builder.TryGetValue("DataSource", source) Then
                Throw New ArgumentException("The connection string names no Data Source.")
            End If
            Dim path As String = CStr(source).Trim()
            If path.StartsWith("|DataDirectory|", StringComparison.OrdinalIgnoreCase) Then
                Dim dir As Object = AppDomain.CurrentDomain.GetData("DataDirectory")
                path = If(dir Is Nothing, AppDomain.CurrentDomain.BaseDirectory, CStr(dir)) & "\" & path.Substring(15)
            End If
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function
    End Class

    Public Class SqlCeCommand
        Implements IDisposable

        Private ReadOnly inner As New SqliteCommand()
        Private owner As SqlCeConnection

        Public Sub New()
        End Sub

        Public Sub New(commandText As String)
            Me.CommandText = commandText
        End Sub

        Public Sub New(commandText As String, connection As SqlCeConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Property CommandText As String
            Get
                Return inner.CommandText
            End Get
            Set(value As String)
                inner.CommandText = value
            End Set
        End Property

        Public Property Connection As SqlCeConnection
            Get
                Return owner
            End Get
            Set(value As SqlCeConnection)
                owner = value
                inner.Connection = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public ReadOnly Property Parameters As New SqlCeParameterCollection(inner)

        Public Function ExecuteNonQuery() As Integer
            Return inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return inner.ExecuteScalar()
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Return New SqlCeDataReader(inner.ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Private ReadOnly command As SqliteCommand

        Friend Sub New(command As SqliteCommand)
            Me.command = command
        End Sub

        Public Function AddWithValue(parameterName As String, value As Object) As Common.DbParameter
            Return command.Parameters.AddWithValue(parameterName, value)
        End Function
    End Class

    Public Class SqlCeDataReader
        Implements IDisposable

        Private ReadOnly inner As SqliteDataReader

        Friend Sub New(inner As SqliteDataReader)
            Me.inner = inner
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return inner(name)
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Object
            Get
                Return inner(index)
            End Get
        End Property

        Public Function Read() As Boolean
            Return inner.Read()
        End Function

        Public Sub Close()
            inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            inner.Dispose()
        End Sub
    End Class

    ' Verify checks the file with SQLite's integrity check; Repair rebuilds it from the rows
    ' that can still be read.
    Public Class SqlCeEngine
        Private ReadOnly connectionString As String

        Public Sub New(connectionString As String)
            Me.connectionString = connectionString
        End Sub

        Public Function Verify() As Boolean
            Try
                Using connection As New SqlCeConnection(connectionString)
                    connection.Open()
                    Using check As New SqliteCommand("PRAGMA integrity_check", connection.Inner)
                        Return CStr(check.ExecuteScalar()) = "ok"
                    End Using
                End Using
            Catch ex As SqliteException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Unlike SQL Server Compact, whose Repair writes the recovered database to the one named
        ''' by destinationConnectionString in the way options chooses, this stub ignores both
        ''' arguments and only runs VACUUM on the source file in place.
        ''' </summary>
        Public Sub Repair(destinationConnectionString As String, options As RepairOption)
            Using connection As New SqlCeConnection(connectionString)
                connection.Open()
                Using rebuild As New SqliteCommand("VACUUM", connection.Inner)
                    rebuild.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class
End Namespace
