' The tests' SQL on an install's Config\Para.apl, through Mono.Data.Sqlite, with its values as
' parameters @p0, @p1, ...; what it reads comes back as the sqlite3 shell prints it (a line a row,
' its columns joined by |).
Friend Module ParaDatabase
    Function Sql(ByVal install As String, ByVal command As String, ByVal ParamArray values() As Object) As String
        Dim sqlite As Reflection.Assembly = Reflection.Assembly.Load("Mono.Data.Sqlite, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756")
        Dim cn As Object = Activator.CreateInstance(sqlite.GetType("Mono.Data.Sqlite.SqliteConnection"), "Data Source=" & Path.Combine(install, "Config", "Para.apl"))
        cn.Open()
        Try
            Dim cmd As Object = cn.CreateCommand()
            cmd.CommandText = command
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim rows As New List(Of String)
            Using reader As Data.IDataReader = cmd.ExecuteReader()
                While reader.Read()
                    rows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(c) reader.GetValue(c))))
                End While
            End Using
            Return String.Join(vbLf, rows)
        Finally
            cn.Close()
        End Try
    End Function
End Module
