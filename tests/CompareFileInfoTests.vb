' The recording-space cleanup of RecordingServer and PVWatchDog deletes the files that
' CompareFileInfo sorts first: they must be the oldest.
Public Class CompareFileInfoTests
    <Fact>
    Public Sub SortsOldestFileFirst()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "cfi" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim names() As String = {"new.evf", "old.evf", "mid.evf"}
        Dim ages() As Integer = {1, 30, 10}
        For i As Integer = 0 To 2
            Dim f As String = Path.Combine(dir, names(i))
            File.WriteAllText(f, "x")
            File.SetLastWriteTime(f, Date.Now.AddDays(-ages(i)))
        Next
        Dim files() As FileInfo = New DirectoryInfo(dir).GetFiles()
        Array.Sort(files, New RecordingServer.CompareFileInfo())
        Assert.Equal({"old.evf", "mid.evf", "new.evf"}, files.Select(Function(f) f.Name).ToArray())
        Directory.Delete(dir, True)
    End Sub
End Class
