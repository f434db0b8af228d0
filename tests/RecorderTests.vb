Imports System.Diagnostics
Imports System.Net.Sockets

' The device stand-in server the Recorders of these tests record from, on a port of its own.
Public Class RecorderDeviceServer
    Inherits DeviceServerProcess
    Public Shadows Const Port As Integer = 18097

    Public Sub New()
        MyBase.New(Port)
    End Sub
End Class

' Recorder.exe is started as RecordingServer starts it (022 StartUpMain.vb:242), each time in an
' install folder of its own (a copy of the programs and of Config\Para.apl), so that its xz.ef,
' its storage paths and its database changes stay its own.
Public Class RecorderTests
    Implements IClassFixture(Of RecorderDeviceServer), IDisposable

    Private ReadOnly install As String = Path.Combine(Path.GetTempPath(), "recorder" & Guid.NewGuid().ToString("N"))
    Private ReadOnly store1 As String = Path.Combine(install, "store1")
    Private ReadOnly store2 As String = Path.Combine(install, "store2")
    Private recorder As Process

    Public Sub New()
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory(Path.Combine(install, "Config"))
        For Each f As String In Directory.GetFiles(bin, "*.dll").Concat({Path.Combine(bin, "Recorder.exe")})
            File.Copy(f, Path.Combine(install, Path.GetFileName(f)))
        Next
        File.Copy(Path.Combine(bin, "Config", "Para.apl"), Path.Combine(install, "Config", "Para.apl"))
        Sql("delete from StoragePath")
        Sql("insert into StoragePath (srno, Path, isEnabled, minspace, releasespace) values (1, @p0, 1, @p1, 1)", store1, 0)
        Sql("delete from schedules")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If recorder IsNot Nothing Then
            If Not recorder.HasExited Then recorder.Kill()
            recorder.WaitForExit(10000)
        End If
        Directory.Delete(install, True)
    End Sub

    Private Function Arg(ByVal stream As Integer, ByVal channel As Integer, ByVal endTime As String, ByVal deviceName As String, ByVal model As String) As String
        Return "Recording|127.0.0.1|admin|1234|" & stream & "|" & channel & "|" & endTime & "|" & deviceName & "|" & RecorderDeviceServer.Port & "|" & model & "|False||" & install
    End Function

    Private Sub StartRecorder(ByVal argument As String)
        Dim exe As String = Path.Combine(install, "Recorder.exe")
        recorder = Process.Start(New ProcessStartInfo("mono", """" & exe & """" & If(argument Is Nothing, "", " """ & argument & """")) With {.UseShellExecute = False})
    End Sub

    Private Function Sql(ByVal command As String, ByVal ParamArray values() As Object) As String
        Return ParaDatabase.Sql(install, command, values)
    End Function

    Private Shared Function Recordings(ByVal folder As String) As String()
        If Not Directory.Exists(folder) Then Return New String() {}
        Return Directory.GetFiles(folder, "*.evf")
    End Function

    Friend Shared Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > until Then Return False
            Threading.Thread.Sleep(250)
        Loop
        Return True
    End Function

    ' An EVS200A is an ElneTec2 encoder recording per channel; channel 1 goes to
    ' Schedule\Channel2 under the enabled storage path, in a folder named after the device ("$" in
    ' the argument is a space). xz.ef in the install folder stops it and ends the program.
    <Fact>
    Public Sub ElneTec2RecordsIntoStoragePathUntilXzEf()
        StartRecorder(Arg(1, 1, "23:59", "Gate$Two", "EVS200A"))
        Dim folder As String = Path.Combine(store1, "Dordalia", "Gate Two", "Schedule", "Channel2")
        Assert.True(WaitFor(Function() Recordings(folder).Any(Function(f) New FileInfo(f).Length > 0), 40), "no recording in " & folder)
        Assert.False(recorder.HasExited)
        File.Create(Path.Combine(install, "xz.ef")).Close()
        Assert.True(recorder.WaitForExit(60000), "still running after xz.ef")
    End Sub

    ' The EVS410 is the ElneTec3 model: recorded by the ElneTec3 wrapper, per channel.
    <Fact>
    Public Sub ElneTec3RecordsPerChannel()
        StartRecorder(Arg(0, 2, "23:59", "Encoder", "EVS410"))
        Dim folder As String = Path.Combine(store1, "Dordalia", "Encoder", "Schedule", "Channel3")
        Assert.True(WaitFor(Function() Recordings(folder).Any(Function(f) New FileInfo(f).Length > 0), 40), "no recording in " & folder)
    End Sub

    ' A schedule of today still running makes the Recorder watch the end time it was started
    ' with; once that is reached it stops and ends.
    <Fact>
    Public Sub StopsAtScheduleEndTime()
        Sql("insert into schedules (DeviceId, Days, StartTime, EndTime, ActionRec, Base, Channel, Stream, ScheduleEnabled) values ((select min(DeviceID) from DeviceConfig), @p0, '1899-12-30 00:00:00', '1899-12-30 23:59:00', 'Recording', 'Normal', 0, 0, 1)", Date.Now.ToString("ddd", New Globalization.CultureInfo("en-US")))
        StartRecorder(Arg(0, 0, Date.Now.ToString("HH:mm"), "Encoder", "EVS410"))
        Assert.True(recorder.WaitForExit(60000), "still running after its end time")
    End Sub

    ' When the enabled path has no room, Timer3 enables the first path with room and records
    ' there, an EVS410 still per channel.
    <Theory>
    <InlineData("EAN900", 0, "")>
    <InlineData("EVS410", 2, "Channel3")>
    Public Sub DiskFullSwitchesToStoragePathWithRoom(ByVal model As String, ByVal channel As Integer, ByVal channelFolder As String)
        Sql("update StoragePath set minspace = 100000000")
        Sql("insert into StoragePath (srno, Path, isEnabled, minspace, releasespace) values (2, @p0, 0, 0, 1)", store2)
        StartRecorder(Arg(0, channel, "23:59", "Cam", model))
        Dim folder As String = Path.Combine(store2, "Dordalia", "Cam", "Schedule", channelFolder)
        Assert.True(WaitFor(Function() Recordings(folder).Any(), 60), "no recording in " & folder)
        Assert.Equal(2, CInt(Sql("select srno from StoragePath where isEnabled = 1")))
        Assert.Equal(1L, CLng(Sql("select count(*) from StoragePath where isEnabled = 1")))
    End Sub

    ' When no path has room and Overwritefiles allows it, Timer3 deletes the oldest recordings
    ' until the release space is free, logs each deletion, and records again.
    <Fact>
    Public Sub DiskFullWithoutRoomDeletesOldestRecordings()
        Sql("update StoragePath set minspace = 100000000")
        Sql("update Overwritefiles set Overwrite = 1")
        Dim old As String = Path.Combine(store1, "Dordalia", "Old", "old.evf")
        Directory.CreateDirectory(Path.GetDirectoryName(old))
        File.WriteAllBytes(old, New Byte(1500000) {})
        File.SetLastWriteTime(old, Date.Now.AddDays(-2))
        StartRecorder(Arg(0, 0, "23:59", "Cam", "EAN900"))
        ' A file is logged just after it is deleted.
        Dim deleteLog As String = Path.Combine(install, "DeleteFilesLogRecord.txt")
        Assert.True(WaitFor(Function() File.Exists(deleteLog) AndAlso File.ReadAllText(deleteLog).Contains(old), 60), "oldest recording not deleted")
        Assert.False(File.Exists(old))
        Dim folder As String = Path.Combine(store1, "Dordalia", "Cam", "Schedule")
        Assert.True(WaitFor(Function() Recordings(folder).Count() >= 2, 20), "not recording again")
    End Sub

    ' A check that fails once recording is stopped (here: no Overwritefiles row) records again.
    <Fact>
    Public Sub DiskFullCheckThatFailsRecordsAgain()
        Sql("update StoragePath set minspace = 100000000")
        Sql("delete from Overwritefiles")
        StartRecorder(Arg(0, 0, "23:59", "Cam", "EAN900"))
        Dim folder As String = Path.Combine(store1, "Dordalia", "Cam", "Schedule")
        Assert.True(WaitFor(Function() Recordings(folder).Count() >= 2, 60), "not recording again")
    End Sub

    ' Without its argument, or with one short of fields, the program ends without recording.
    <Theory>
    <InlineData(Nothing)>
    <InlineData("Recording|127.0.0.1|admin|1234|0")>
    Public Sub BadArgumentEnds(ByVal argument As String)
        StartRecorder(argument)
        Assert.True(recorder.WaitForExit(20000), "still running")
        Assert.False(Directory.Exists(store1))
    End Sub
End Class
