' Stand-in for System.Data.OleDb.OleDbConnection with the Jet provider (Microsoft.Jet.OLEDB.4.0),
' which Mono does not implement. The database named by "Data Source" is a SQLite file opened
' through Mono.Data.Sqlite; the password in the connection string is ignored.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Private _state As ConnectionState = ConnectionState.Closed
        Private _sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                _connectionString = value
            End Set
        End Property

        ''' <summary>The "Data Source" of the connection string, as the code gives it.</summary>
        Public Overrides ReadOnly Property DataSource As String
            Get
                For Each part As String In _connectionString.Split(";"c)
                    Dim pos As Integer = part.IndexOf("="c)
                    If pos > 0 AndAlso String.Equals(part.Substring(0, pos).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                        Return part.Substring(pos + 1).Trim()
                    End If
                Next
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return _state
            End Get
        End Property

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return _sqlite
            End Get
        End Property

        ''' <summary>
        ''' Opens the file named by Data Source. Backslashes are taken as separators and names are
        ''' matched without regard to case, as on Windows. A missing file raises OleDbException
        ''' naming it; no empty database is made. A database another program has locked is waited
        ''' for (up to 30 seconds) rather than failed.
        ''' </summary>
        Public Overrides Sub Open()
            If _state = ConnectionState.Open Then
                Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            End If
            Dim source As String = DataSource
            Dim file As String = FindFile(source)
            If file Is Nothing Then
                Throw New OleDbException("Could not find file '" & source & "'.")
            End If
            Try
                _sqlite = New SqliteConnection("Data Source=" & file & ";Version=3;FailIfMissing=True")
                _sqlite.Open()
                Using pragma As SqliteCommand = _sqlite.CreateCommand()
                    pragma.CommandText = "PRAGMA busy_timeout=30000"
                    pragma.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                _sqlite = Nothing
                Throw New OleDbException(ex.Message, ex)
            End Try
            _state = ConnectionState.Open
        End Sub

        Public Overrides Sub Close()
            If _sqlite IsNot Nothing Then
                _sqlite.Close()
                _sqlite = Nothing
            End If
            _state = ConnectionState.Closed
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Only OleDbSchemaGuid.Tables is asked for: one row per user table with TABLE_NAME and
        ''' TABLE_TYPE "TABLE", in name order.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            If _state <> ConnectionState.Open Then
                Throw New InvalidOperationException("GetOleDbSchemaTable requires an open and available Connection.")
            End If
            Dim result As New DataTable("Tables")
            result.Columns.Add("TABLE_CATALOG", GetType(String))
            result.Columns.Add("TABLE_SCHEMA", GetType(String))
            result.Columns.Add("TABLE_NAME", GetType(String))
            result.Columns.Add("TABLE_TYPE", GetType(String))
            Using cmd As SqliteCommand = _sqlite.CreateCommand()
                cmd.CommandText = "SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite%' ORDER BY name"
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        result.Rows.Add(DBNull.Value, DBNull.Value, reader.GetString(0), "TABLE")
                    End While
                End Using
            End Using
            Return result
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        ''' <summary>Finds path, written with "\" or "/", matching each part without regard to case.</summary>
        Private Shared Function FindFile(ByVal path As String) As String
            path = path.Replace("\"c, "/"c)
            If File.Exists(path) Then Return path
            Dim current As String = If(path.StartsWith("/"), "/", Directory.GetCurrentDirectory())
            For Each part As String In path.Split("/"c)
                If part = "" OrElse part = "." Then Continue For
                If Not Directory.Exists(current) Then Return Nothing
                Dim found As String = Nothing
                For Each entry As String In Directory.GetFileSystemEntries(current)
                    If String.Equals(IO.Path.GetFileName(entry), part, StringComparison.OrdinalIgnoreCase) Then
                        found = entry
                        Exit For
                    End If
                Next
                If found Is Nothing Then Return Nothing
                current = found
            Next
            Return If(File.Exists(current), current, Nothing)
        End Function
    End Class

End Namespace
