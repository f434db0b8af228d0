Imports System.Data
Imports System.Reflection
Imports System.Threading

' The install's RecordingServer as the watchdog and the backup wizard meet it: started from the
' install folder, found by its process id and ended by id with whatever it started.
Friend Module InstallProcesses
    Public ReadOnly XzEf As String = Path.Combine(Application.StartupPath, "xz.ef")
    Public ReadOnly RecordingServerLog As String = Path.Combine(Application.StartupPath, "Log", "RecordingServer", "RecordingServerLog_" & Format(Today, "yyyyMMdd") & ".log")

    ''' <summary>Starts RecordingServer.exe and waits until it serves IPC: it deletes xz.ef right after.</summary>
    Public Function StartRecordingServer() As Process
        File.Create(XzEf).Close()
        Dim rs As Process = Process.Start(Path.Combine(Application.StartupPath, "RecordingServer.exe"))
        WaitUntil(Function() Not File.Exists(XzEf), 60)
        Thread.Sleep(1500)
        Return rs
    End Function

    Public Sub WaitUntil(ByVal done As Func(Of Boolean), ByVal seconds As Integer)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until done() OrElse Date.Now > until
            Thread.Sleep(200)
        Loop
        Assert.True(done(), "waited " & seconds & " s")
    End Sub

    Public Function Alive(ByVal pid As Integer) As Boolean
        Try
            Dim stat As String = File.ReadAllText("/proc/" & pid & "/stat")
            Return stat(stat.LastIndexOf(")"c) + 2) <> "Z"c
        Catch ex As IOException
            Return False
        End Try
    End Function

    ''' <summary>The processes started by pid, and theirs.</summary>
    Public Function Descendants(ByVal pid As Integer) As List(Of Integer)
        Dim found As New List(Of Integer)
        For Each d As String In Directory.GetDirectories("/proc")
            Dim child As Integer
            If Integer.TryParse(Path.GetFileName(d), child) Then
                Try
                    Dim stat As String = File.ReadAllText(d & "/stat")
                    If stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)(1) = CStr(pid) Then
                        found.Add(child)
                        found.AddRange(Descendants(child))
                    End If
                Catch ex As IOException
                End Try
            End If
        Next
        Return found
    End Function

    ''' <summary>The processes this test process started that run exe.</summary>
    Public Function ChildrenRunning(ByVal exe As String) As List(Of Integer)
        Return Descendants(Process.GetCurrentProcess().Id).FindAll(Function(pid) CommandLine(pid).Contains(exe))
    End Function

    Public Function CommandLine(ByVal pid As Integer) As String
        Try
            Return File.ReadAllText("/proc/" & pid & "/cmdline").Replace(ChrW(0), " ").Replace("\", "/")
        Catch ex As IOException
            Return ""
        End Try
    End Function

    Public Sub Signal(ByVal pid As Integer, ByVal sig As String)
        Process.Start("kill", "-" & sig & " " & pid).WaitForExit()
    End Sub

    ''' <summary>Freezes pid so it starts nothing more, then ends it and all it started.</summary>
    Public Sub EndTree(ByVal pid As Integer)
        If Not Alive(pid) Then Return
        Signal(pid, "STOP")
        For Each child As Integer In Descendants(pid)
            Signal(child, "KILL")
        Next
        Signal(pid, "KILL")
    End Sub

    Public Function CountIn(ByVal file As String, ByVal text As String) As Integer
        If Not IO.File.Exists(file) Then Return 0
        Return IO.File.ReadAllLines(file).Count(Function(l) l.Contains(text))
    End Function
End Module

' PVWatchDog (013): its timer handlers and disk-space check, run on the form as the program makes
' it, with Module1.cn pointed at a copy of Config\Para.apl.
Public Class PVWatchDogTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "wd" & Guid.NewGuid().ToString("N"))
    Private ReadOnly asm As Assembly = GetType(PVWatchDog.frmWatchDog).Assembly
    Private ReadOnly wd As New PVWatchDog.frmWatchDog
    Private ReadOnly cn As Object
    Private ReadOnly watchdogLog As String = Path.Combine(Application.StartupPath, "ErrorLog", "WatchdogLog_" & Format(Today, "yyyyMMdd") & ".log")

    Public Sub New()
        Directory.CreateDirectory(dir)
        File.Copy(Path.Combine(Application.StartupPath, "Config", "Para.apl"), Path.Combine(dir, "Para.apl"))
        cn = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbConnection"), "Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & Path.Combine(dir, "Para.apl"))
        asm.GetType("PVWatchDog.Module1").GetField("cn").SetValue(Nothing, cn)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        cn.Close()
        wd.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Private Function Query(ByVal sql As String) As DataTable
        Dim dt As New DataTable
        Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbDataAdapter"), sql, cn).Fill(dt)
        Return dt
    End Function

    Private Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        If cn.State = ConnectionState.Closed Then cn.Open()
        Dim cmd As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbCommand"), sql, cn)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub Tick(ByVal handler As String)
        GetType(PVWatchDog.frmWatchDog).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(wd, New Object() {wd, EventArgs.Empty})
    End Sub

    Private Function StartTimer() As Windows.Forms.Timer
        Return GetType(PVWatchDog.frmWatchDog).GetProperty("tmrStartScheduler", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(wd)
    End Function

    ''' <summary>Storage paths in srno order, each a folder of dir: (minspace MB, releasespace MB).</summary>
    Private Function StoragePaths(ByVal spaces(,) As Double) As String()
        Exec("Delete From StoragePath")
        Dim paths(spaces.GetLength(0) - 1) As String
        For i As Integer = 0 To paths.Length - 1
            paths(i) = Path.Combine(dir, "store" & i)
            Directory.CreateDirectory(Path.Combine(paths(i), "Record"))
            Exec("Insert Into StoragePath (srno, Path, isEnabled, minspace, releasespace) Values (?, ?, ?, ?, ?)", i + 1, paths(i), i = 0, spaces(i, 0), spaces(i, 1))
        Next
        Return paths
    End Function

    Private Function EnabledPath() As String
        Return Query("Select * From StoragePath Where isEnabled=True").Rows(0)("Path")
    End Function

    <Fact>
    Public Sub RecordingServerGoneIsStartedAgainOnce()
        Assert.Empty(ChildrenRunning("RecordingServer.exe"))
        Exec("Update DeviceConfig Set ActiveRecording=?", True)
        Dim restarts As Integer = CountIn(watchdogLog, "RecordingServer restart while RecordingServer not started")

        Tick("tmrSchedulerProcessResponse_Tick")
        Assert.Equal(0, Query("Select * From DeviceConfig Where ActiveRecording=True").Rows.Count)
        Assert.True(StartTimer().Enabled)
        Assert.Equal(restarts + 1, CountIn(watchdogLog, "RecordingServer restart while RecordingServer not started"))

        Tick("tmrStartScheduler_Tick")
        Assert.False(StartTimer().Enabled)
        WaitUntil(Function() ChildrenRunning("RecordingServer.exe").Count > 0, 20)
        Dim started As List(Of Integer) = ChildrenRunning("RecordingServer.exe")
        started.ForEach(AddressOf EndTree)
        Assert.Single(started)
    End Sub

    <Fact>
    Public Sub CloseTimerStopsRecordingServerThroughIpc()
        Dim rs As Process = StartRecordingServer()
        Dim startedByIt As List(Of Integer) = Descendants(rs.Id)
        Dim stops As Integer = CountIn(RecordingServerLog, "Recording server stopped by Watch dog")
        Try
            Tick("tmrSchedulerCloseTimer_Tick")
            Assert.True(File.Exists(XzEf))
            Assert.True(rs.WaitForExit(20000))
            Assert.Equal(stops + 1, CountIn(RecordingServerLog, "Recording server stopped by Watch dog"))
        Finally
            EndTree(rs.Id)
            startedByIt.ForEach(AddressOf EndTree)
        End Try
    End Sub

    <Fact>
    Public Sub HealthyRecordingServerIsLeftAloneAndAStoppedOneIsStopped()
        Dim rs As Process = StartRecordingServer()
        Dim startedByIt As List(Of Integer) = Descendants(rs.Id)
        Dim stops As Integer = CountIn(RecordingServerLog, "Recording server stopped by Watch dog")
        Try
            Tick("tmrSchedulerProcessResponse_Tick")
            Assert.False(File.Exists(XzEf))
            Assert.False(StartTimer().Enabled)
            Assert.False(rs.HasExited)

            ' Stopped (kill -STOP) it is not responding; the IPC stop waits until it runs again.
            Signal(rs.Id, "STOP")
            Dim check As New Thread(Sub() Tick("tmrSchedulerProcessResponse_Tick"))
            check.Start()
            WaitUntil(Function() File.Exists(XzEf), 10)
            Signal(rs.Id, "CONT")
            Assert.True(check.Join(30000))
            Assert.True(rs.WaitForExit(20000))
            Assert.Equal(stops + 1, CountIn(RecordingServerLog, "Recording server stopped by Watch dog"))
        Finally
            EndTree(rs.Id)
            startedByIt.ForEach(AddressOf EndTree)
        End Try
    End Sub

    ' The first storage path in srno order with more free space than its minspace is taken, and
    ' RecordingServer is told through IPC.
    <Fact>
    Public Sub LowDiskSwitchesToTheFirstPathWithSpaceAndTellsRecordingServer()
        Dim paths() As String = StoragePaths({{1000000000.0, 1}, {1000000000.0, 1}, {1, 1}, {1, 1}})
        Dim rs As Process = StartRecordingServer()
        Dim startedByIt As List(Of Integer) = Descendants(rs.Id)
        Try
            wd.ChkRecordingSpaceFromRecordFolder(paths(0))
            Assert.Equal(paths(2), EnabledPath())
            Assert.Equal(1, Query("Select * From StoragePath Where isEnabled=True").Rows.Count)
            WaitUntil(Function() CountIn(RecordingServerLog, "Recording path changed : " & paths(2)) > 0, 20)
        Finally
            EndTree(rs.Id)
            startedByIt.ForEach(AddressOf EndTree)
        End Try
    End Sub

    ' With no path left, the oldest recordings go first (by write time, not by name), each with its
    ' companion file, until releasespace MB are freed; each deletion is logged.
    <Fact>
    Public Sub FullDisksDeleteOldestRecordingsUntilReleaseSpace()
        Dim paths() As String = StoragePaths({{1000000000.0, 2}, {1000000000.0, 2}})
        Exec("Update Overwritefiles Set Overwrite=?", True)
        Dim rec As String = Path.Combine(paths(0), "Record")
        Dim ages As New Dictionary(Of String, Integer) From {{"a.avi", 1}, {"b.evf", 30}, {"c.avi", 20}, {"d.avi", 10}}
        For Each f As KeyValuePair(Of String, Integer) In ages
            File.WriteAllBytes(Path.Combine(rec, f.Key), New Byte(1048575) {})
            File.SetLastWriteTime(Path.Combine(rec, f.Key), Date.Now.AddDays(-f.Value))
        Next
        File.WriteAllText(Path.Combine(rec, "b"), "companion")
        Dim logged As Integer = CountIn(Path.Combine(Application.StartupPath, "DeleteFilesLogScheduler.txt"), rec)

        wd.ChkRecordingSpaceFromRecordFolder(paths(0))
        Assert.Equal({"a.avi", "d.avi"}, Directory.GetFiles(rec).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
        Assert.Equal(logged + 2, CountIn(Path.Combine(Application.StartupPath, "DeleteFilesLogScheduler.txt"), rec))
        Assert.Equal(paths(0), EnabledPath())

        ' Without Overwritefiles nothing is deleted.
        Exec("Update Overwritefiles Set Overwrite=?", False)
        wd.ChkRecordingSpaceFromRecordFolder(paths(0))
        Assert.Equal(2, Directory.GetFiles(rec).Length)
    End Sub

    ' The checker reads the one enabled storage path and raises LowDiskSpace once its free space
    ' is at or under minspace.
    <Fact>
    Public Sub CheckerRaisesLowDiskSpaceOnlyUnderMinspace()
        Dim paths() As String = StoragePaths({{1, 1}})
        Dim raised As New List(Of String)
        Dim checker As New PVWatchDog.diskSpaceChecker
        AddHandler checker.LowDiskSpace, Sub(p As String) raised.Add(p)
        checker.RecordPath = paths(0)
        checker.InitDiskSpaceChecker(3600)
        checker.checkForFreeDiskSpace()
        Assert.Empty(raised)

        Exec("Update StoragePath Set minspace=?", 1000000000.0)
        checker.checkForFreeDiskSpace()
        Assert.Equal({paths(0)}, raised.ToArray())
    End Sub
End Class
