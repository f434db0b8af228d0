' Stand-in for System.Data.OleDb.OleDbCommand with the Jet provider (Mono's OleDb is not
' implemented). The Jet SQL is handed to SQLite, translated only where the code's SQL needs it:
' #date# literals, FORMAT(x, 'HH:mm'), Now(), SELECT TOP n, True/False, ? and @name parameters
' (bound by position, a repeated name once), and bare names in a VALUES list, which Jet takes
' as parameters.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private _commandText As String = ""
        Private _connection As OleDbConnection
        Private ReadOnly _parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            _commandText = commandText
            _connection = connection
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return _commandText
            End Get
            Set(ByVal value As String)
                _commandText = value
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As DbConnection)
                _connection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.None
        Protected Overrides Property DbTransaction As DbTransaction

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Try
                    Return cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    Throw New OleDbException(ex.Message, ex)
                End Try
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return CType(ExecuteDbDataReader(CommandBehavior.Default), OleDbDataReader)
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Dim cmd As SqliteCommand = ToSqlite()
            Try
                Return New OleDbDataReader(cmd.ExecuteReader(behavior))
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using reader As OleDbDataReader = ExecuteReader()
                Return If(reader.Read(), reader.GetValue(0), Nothing)
            End Using
        End Function

        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter("", Nothing)
        End Function

        ''' <summary>The SQLite command for this Jet command, its parameters bound by position.</summary>
        Private Function ToSqlite() As SqliteCommand
            If _connection Is Nothing OrElse _connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open and available Connection. The connection's current state is closed.")
            End If
            Dim markers As Integer = 0
            Dim cmd As SqliteCommand = _connection.Sqlite.CreateCommand()
            cmd.CommandText = Translate(_commandText, markers)
            If markers > _parameters.Count Then
                Throw New OleDbException("No value given for one or more required parameters.")
            End If
            For i As Integer = 1 To markers
                cmd.Parameters.AddWithValue("@p" & i, _parameters(i - 1).SqliteValue())
            Next
            Return cmd
        End Function

        ''' <summary>A date as the databases store it, e.g. 2024-03-05 14:30:00.</summary>
        Friend Shared Function DateText(ByVal value As DateTime) As String
            Return value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Jet SQL to SQLite SQL; markers counts the parameter markers, numbered @p1, @p2, ...
        ''' For example "Select Top 2 x From t Where d=#5/March/2024# And f=True And n=?" becomes
        ''' "Select x From t Where d='2024-03-05 00:00:00' And f=1 And n=@p1 LIMIT 2".
        ''' </summary>
        Friend Shared Function Translate(ByVal sql As String, ByRef markers As Integer) As String
            sql = Regex.Replace(sql, "\bFORMAT\s*\(\s*([^,()]+(?:\(\s*\))?)\s*,\s*'([^']*)'\s*\)", AddressOf FormatToStrftime, RegexOptions.IgnoreCase)
            Dim sb As New StringBuilder
            Dim limits As New Dictionary(Of Integer, String)
            Dim names As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            Dim depth As Integer = 0
            Dim valuesDepth As Integer = -1
            Dim afterValues As Boolean = False
            Dim lastWord As String = ""
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer
                If c = "'"c Then
                    j = i + 1
                    While j < sql.Length
                        If sql(j) = "'"c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then
                                j += 1
                            Else
                                Exit While
                            End If
                        End If
                        j += 1
                    End While
                    sb.Append(sql, i, Math.Min(j + 1, sql.Length) - i)
                    i = j + 1
                    lastWord = ""
                    Continue While
                ElseIf c = "["c OrElse c = "#"c Then
                    j = sql.IndexOf(If(c = "["c, "]"c, "#"c), i + 1)
                    If j < 0 Then j = sql.Length - 1
                    If c = "["c Then
                        sb.Append(sql, i, j - i + 1)
                    Else
                        sb.Append("'" & DateText(JetDate(sql.Substring(i + 1, j - i - 1))) & "'")
                    End If
                    i = j + 1
                    lastWord = ""
                    Continue While
                ElseIf c = "?"c OrElse c = "@"c Then
                    j = i + 1
                    If c = "@"c Then
                        While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                            j += 1
                        End While
                    End If
                    sb.Append(Marker(If(c = "?"c, "", sql.Substring(i, j - i)), names, markers))
                    i = j
                    Continue While
                ElseIf c = "("c Then
                    depth += 1
                    If afterValues Then valuesDepth = depth
                    afterValues = False
                ElseIf c = ")"c OrElse c = ";"c Then
                    If limits.ContainsKey(depth) Then
                        sb.Append(limits(depth))
                        limits.Remove(depth)
                    End If
                    If c = ")"c Then
                        If depth = valuesDepth Then valuesDepth = -1
                        depth -= 1
                    End If
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    j = i
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                        j += 1
                    End While
                    Dim word As String = sql.Substring(i, j - i)
                    Dim upper As String = word.ToUpperInvariant()
                    Dim qualified As Boolean = (i > 0 AndAlso sql(i - 1) = "."c) OrElse (j < sql.Length AndAlso sql(j) = "."c)
                    Dim rest As String = sql.Substring(j).TrimStart()
                    Dim nowCall As Match = Regex.Match(sql.Substring(j), "^\s*\(\s*\)")
                    If upper = "TOP" AndAlso (lastWord = "SELECT" OrElse lastWord = "DISTINCT") Then
                        Dim count As Match = Regex.Match(sql.Substring(j), "^\s*(\d+)")
                        limits(depth) = " LIMIT " & count.Groups(1).Value
                        i = j + count.Length
                        lastWord = upper
                        Continue While
                    ElseIf upper = "NOW" AndAlso nowCall.Success Then
                        sb.Append("'" & DateText(DateTime.Now) & "'")
                        j += nowCall.Length
                    ElseIf (upper = "TRUE" OrElse upper = "FALSE") AndAlso Not qualified Then
                        sb.Append(If(upper = "TRUE", "1", "0"))
                    ElseIf depth = valuesDepth AndAlso Not qualified AndAlso upper <> "NULL" AndAlso Not rest.StartsWith("(") Then
                        sb.Append(Marker("@" & word, names, markers))
                    Else
                        sb.Append(word)
                    End If
                    afterValues = (upper = "VALUES")
                    lastWord = upper
                    i = j
                    Continue While
                End If
                sb.Append(c)
                i += 1
            End While
            If limits.ContainsKey(0) Then sb.Append(limits(0))
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' The SQLite marker of a Jet parameter: each ? is the next one; a named parameter
        ''' (@name, or a bare name in VALUES) is the next one the first time its name appears and
        ''' the same one after that, as Jet binds a repeated name once.
        ''' </summary>
        Private Shared Function Marker(ByVal name As String, ByVal names As Dictionary(Of String, Integer), ByRef markers As Integer) As String
            If name <> "" AndAlso names.ContainsKey(name) Then Return "@p" & names(name)
            markers += 1
            If name <> "" Then names(name) = markers
            Return "@p" & markers
        End Function

        ''' <summary>FORMAT(x, 'HH:mm') to strftime('%H:%M', x).</summary>
        Private Shared Function FormatToStrftime(ByVal m As Match) As String
            Dim pattern As String = m.Groups(2).Value.Replace("yyyy", "%Y").Replace("MM", "%m").Replace("dd", "%d").Replace("HH", "%H").Replace("mm", "%M").Replace("ss", "%S")
            Return "strftime('" & pattern & "', " & m.Groups(1).Value.Trim() & ")"
        End Function

        ''' <summary>The date of a Jet #...# literal, e.g. #5/March/2024# or #3/5/2024# (month first).</summary>
        Private Shared Function JetDate(ByVal text As String) As DateTime
            Dim formats As String() = {"d/MMMM/yyyy", "d/MMM/yyyy", "M/d/yyyy", "M/d/yyyy H:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd H:mm:ss"}
            Dim result As DateTime
            If DateTime.TryParseExact(text.Trim(), formats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, result) Then
                Return result
            End If
            Return DateTime.Parse(text, CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
