Imports System.Diagnostics
Imports System.Threading
Imports SharedInterfaces

' RecordingServer (022) as the user and the client program meet it: RecordingServer.exe runs in an
' install folder of its own (the programs of bin/ with a copy of the shipped Config), against the
' device stand-in server on a port of its own and the client program's stand-in CMS.exe, and is driven
' through its schedules, its IPC service and its clock.
Public Class RecordingServerTests
    Implements IDisposable

    ' A port of its own for each test's device server: the last one's may still be held a while.
    Private Shared lastPort As Integer = 18960
    Private ReadOnly DevicePort As Integer = Interlocked.Increment(lastPort)
    Private ReadOnly install As String = Path.Combine(Path.GetTempPath(), "rs" & Guid.NewGuid().ToString("N"))
    Private ReadOnly started As New List(Of Process)
    Private ReadOnly cmsLines As New List(Of String)
    Private server As Process
    Private proxy As String

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(install, "Config"))
        For Each f As String In Directory.GetFiles(Application.StartupPath)
            Dim name As String = Path.GetFileName(f)
            If Not name.StartsWith("xunit") AndAlso Not name.StartsWith("PVWatchDog") AndAlso (name.EndsWith(".exe") OrElse name.EndsWith(".dll") OrElse name.EndsWith(".config")) Then
                File.Copy(f, Path.Combine(install, name))
            End If
        Next
        For Each name As String In {"Para.apl", "paraL.apl", "Deviceconfig.dev"}
            File.Copy(Path.Combine(Application.StartupPath, "Config", name), Path.Combine(install, "Config", name))
        Next
        Sql("update DeviceConfig set Port=@p0; update StoragePath set Path=@p1; delete from schedules;", DevicePort, Store("Storage"))
        started.Add(Start(Path.Combine(Application.StartupPath, "DeviceServer.exe"), DevicePort.ToString()))
        WaitUntil(Function() Answers("/Control/Online"), 20)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Everything started here or by the tests' RecordingServer (Recorder.exe, PVWatchDog.exe) runs from the install.
        For Each pid As Integer In ProcessesRunning("")
            Try
                Process.GetProcessById(pid).Kill()
            Catch ex As Exception
            End Try
        Next
        For Each p As Process In started
            Try
                If Not p.HasExited Then p.Kill()
                p.WaitForExit(5000)
            Catch ex As Exception
            End Try
        Next
        Try
            Directory.Delete(install, True)
        Catch ex As Exception
        End Try
    End Sub

    Private Function Store(ByVal name As String) As String
        Return Path.Combine(install, name)
    End Function

    ''' <summary>Starts a program of the suite; with fakeNow, on a clock that reads fakeNow now and runs on from there.</summary>
    Private Function Start(ByVal exe As String, ByVal args As String, Optional ByVal fakeNow As Date? = Nothing) As Process
        Dim info As New ProcessStartInfo(If(fakeNow.HasValue, "datefudge", "mono"), If(fakeNow.HasValue, """" & fakeNow.Value.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & """ mono ", "") & """" & exe & """ " & args)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        If proxy IsNot Nothing Then info.EnvironmentVariables("http_proxy") = proxy
        Dim p As Process = Process.Start(info)
        AddHandler p.OutputDataReceived, Sub(s, e)
                                             If e.Data IsNot Nothing Then SyncLock cmsLines : cmsLines.Add(e.Data) : End SyncLock
                                         End Sub
        p.BeginOutputReadLine()
        Return p
    End Function

    ''' <summary>Starts the client program's stand-in and RecordingServer, and waits until it serves IPC.</summary>
    Private Sub StartServer(Optional ByVal fakeNow As Date? = Nothing)
        started.Add(Start(Path.Combine(install, "CMS.exe"), ""))
        WaitUntil(Function() Heard("CMS stand-in serving"), 20)
        server = Start(Path.Combine(install, "RecordingServer.exe"), "", fakeNow)
        started.Add(server)
        WaitUntil(Function() Heard("RunStatus(""Start"", ""RecordingServer"")"), 40)
    End Sub

    Private Function Client() As ICommunicationService
        Return CType(Activator.GetObject(GetType(ICommunicationService), "ipc://myClientStartRecording/ZenvalinRemoteObj"), ICommunicationService)
    End Function

    Private Function Sql(ByVal text As String, ByVal ParamArray values() As Object) As String
        Return ParaDatabase.Sql(install, text, values)
    End Function

    ''' <summary>A schedule row for a device of the shipped data, on a day as Days holds it ('Tue').</summary>
    Private Sub Schedule(ByVal deviceId As Integer, ByVal day As Date, ByVal startTime As String, ByVal endTime As String, ByVal channel As Integer)
        Sql("insert into schedules (DeviceId, Days, StartTime, EndTime, ActionRec, Base, Channel, Stream, ScheduleEnabled) values (@p0, @p1, @p2, @p3, 'Recording', 'Normal', @p4, 0, 1)", deviceId, day.ToString("ddd", Globalization.CultureInfo.InvariantCulture), "1899-12-30 " & startTime & ":00", "1899-12-30 " & endTime & ":00", channel)
    End Sub

    Private Function Answers(ByVal url As String) As Boolean
        Try
            Using c As New Net.WebClient()
                c.DownloadString("http://127.0.0.1:" & DevicePort & url)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub WaitUntil(ByVal done As Func(Of Boolean), ByVal seconds As Integer)
        Dim until As Date = Now.AddSeconds(seconds)
        While Not done() AndAlso Now < until
            Thread.Sleep(250)
        End While
    End Sub

    Private Function Heard(ByVal text As String) As Boolean
        Return HeardCount(text) > 0
    End Function

    Private Function HeardCount(ByVal text As String) As Integer
        SyncLock cmsLines
            Return cmsLines.Where(Function(l) l.Contains(text)).Count()
        End SyncLock
    End Function

    ''' <summary>The text of every log file under a folder of the install (Log, ErrorLog).</summary>
    Private Function LogText(ByVal folder As String) As String
        Dim dir As String = Path.Combine(install, folder)
        If Not Directory.Exists(dir) Then Return ""
        Return String.Join(vbLf, Directory.GetFiles(dir, "*.log", SearchOption.AllDirectories).Select(Function(f) File.ReadAllText(f)))
    End Function

    Private Function Recordings(ByVal folder As String) As String()
        If Not Directory.Exists(folder) Then Return New String() {}
        Return Directory.GetFiles(folder, "*.evf")
    End Function

    ''' <summary>Processes whose command line names the install folder and the given text.</summary>
    Private Function ProcessesRunning(ByVal text As String) As List(Of Integer)
        Dim found As New List(Of Integer)
        For Each dir As String In Directory.GetDirectories("/proc")
            Dim pid As Integer
            If Not Integer.TryParse(Path.GetFileName(dir), pid) OrElse pid = Process.GetCurrentProcess().Id Then Continue For
            Try
                Dim cmd As String = File.ReadAllText(Path.Combine(dir, "cmdline")).Replace(ChrW(0), " ")
                If cmd.Contains(install) AndAlso cmd.Contains(text) AndAlso Not cmd.StartsWith("sqlite3") Then found.Add(pid)
            Catch ex As Exception
            End Try
        Next
        Return found
    End Function

    ' The start. A second instance ends at once; the stop marker goes, the client program
    ' hears "Start", the IPC service answers, the watchdog is started.
    <Fact>
    Public Sub StartRunsOneInstanceTellsTheClientAndStartsTheWatchdog()
        File.Copy(Path.Combine(Application.StartupPath, "PVWatchDog.exe"), Path.Combine(install, "PVWatchDog.exe"))
        File.Create(Path.Combine(install, "xz.ef")).Close()
        StartServer()
        Assert.True(Heard("RunStatus(""Start"", ""RecordingServer"")"))
        Assert.Contains("Recording server started.", LogText("Log"))
        ' The marker goes just after "Start" is sent.
        WaitUntil(Function() Not File.Exists(Path.Combine(install, "xz.ef")), 10)
        Assert.False(File.Exists(Path.Combine(install, "xz.ef")))
        WaitUntil(Function() ProcessesRunning("PVWatchDog.exe").Count > 0, 20)
        Assert.NotEmpty(ProcessesRunning("PVWatchDog.exe"))

        Client().RequestForRunningStatus("RecordingServer")
        WaitUntil(Function() HeardCount("RunStatus(""Start"", ""RecordingServer"")") = 2, 10)
        Assert.Equal(2, HeardCount("RunStatus(""Start"", ""RecordingServer"")"))

        Dim second As Process = Start(Path.Combine(install, "RecordingServer.exe"), "")
        started.Add(second)
        Assert.True(second.WaitForExit(20000))
        Assert.False(server.HasExited)
    End Sub

    ' A LightWeightOcx camera and a DVR channel record from their schedule's start to its
    ' end, one .evf with its frame-rate file each, under the enabled storage path.
    <Fact>
    Public Sub ScheduleRecordsLightWeightOcxDevicesUntilItsEnd()
        Dim fakeNow As Date = Today.AddHours(10).AddSeconds(35)
        Schedule(2, fakeNow, "10:00", "10:01", 0)
        Schedule(1, fakeNow, "10:00", "10:01", 1)
        StartServer(fakeNow)
        Dim camera As String = Path.Combine(Store("Storage"), "Record", "Recordings", "Camera1", "Schedule", "Recordings")
        Dim dvr As String = Path.Combine(Store("Storage"), "Record", "Recordings", "DVR1", "Schedule", "CH_2", "Recordings")
        Dim activeRecording As Func(Of String) = Function() Sql("select group_concat(ActiveRecording, '|') from DeviceConfig where DeviceName in ('Camera1','DVR1')")
        WaitUntil(Function() Recordings(camera).Length > 0 AndAlso Recordings(dvr).Length > 0, 20)
        Dim evf As String = Recordings(camera).Single()
        WaitUntil(Function() New FileInfo(evf).Length > 2000, 10)
        Assert.True(New FileInfo(evf).Length > 2000)
        Assert.Matches("^[0-9]+$", File.ReadAllText(evf.Substring(0, evf.Length - 4)))
        Assert.Single(Recordings(dvr))
        Assert.Equal("1|1", activeRecording())

        ' Each session's log line comes before its DeviceConfig update.
        WaitUntil(Function() LogText("Log").Contains("Recording stopped for Device Name : DVR1") AndAlso activeRecording() = "0|0", 40)
        Assert.Contains("Recording stopped for Device Name : Camera1", LogText("Log"))
        Assert.Equal("0|0", activeRecording())
        Dim length As Long = New FileInfo(evf).Length
        Thread.Sleep(1500)
        Assert.Equal(length, New FileInfo(evf).Length)
    End Sub

    ' An ElneTec camera is recorded by Recorder.exe, started with its Recording|... argument.
    <Fact>
    Public Sub ScheduleStartsRecorderForElneTecDevices()
        Schedule(3, Today, "00:00", "23:59", 0)
        StartServer()
        WaitUntil(Function() ProcessesRunning("Recorder.exe").Count > 0, 20)
        Dim recorder As List(Of Integer) = ProcessesRunning("Recorder.exe Recording|127.0.0.1|admin|1234|0|0|23:59|ElneTec2Cam|" & DevicePort & "|EAN800A|False||" & Store("Storage"))
        Assert.Single(recorder)
    End Sub

    ' A device that does not answer is retried until it does; a recording whose connection
    ' is lost is noted, reported and resumed when the device answers again.
    <Fact>
    Public Sub UnreachableAndLostDevicesAreRetriedUntilTheyAnswer()
        Schedule(2, Today, "00:00", "23:59", 0)
        Answers("/Control/Offline")
        StartServer()
        Dim camera As String = Path.Combine(Store("Storage"), "Record", "Recordings", "Camera1", "Schedule", "Recordings")
        WaitUntil(Function() LogText("ErrorLog").Contains("GetDeviceStatus"), 20)
        Assert.Empty(Recordings(camera))

        Answers("/Control/Online")
        WaitUntil(Function() Recordings(camera).Length > 0, 25)
        Assert.Single(Recordings(camera))

        Answers("/Control/Offline")
        WaitUntil(Function() Heard("ReceiveRecordingStatusWithRecordingType(""Camera1"", ""Schedule|ConnectionLost"", False, ""0"")"), 20)
        Assert.Contains("Connection lost for Device Name : Camera1", LogText("Log"))
        Assert.Equal("Camera1|Schedule", Sql("select DeviceName || '|' || RecordingType from DisconnectedDeviceInfo"))
        WaitUntil(Function() LogText("Log").Contains("Device is disconnected Device Name : Camera1"), 25)

        Thread.Sleep(1000)
        Answers("/Control/Online")
        WaitUntil(Function() Recordings(camera).Length > 1, 30)
        Assert.Equal(2, Recordings(camera).Length)
    End Sub

    ' The tray menu's Stop and the log viewer (the day's log, another date, search, refresh).
    <Fact>
    Public Sub TrayStopAndLogViewer()
        Dim marker As String = Path.Combine(Application.StartupPath, "xz.ef")
        Dim hadMarker As Boolean = File.Exists(marker)
        Dim tray As New RecordingServer.NotifyIcon
        Try
            tray.StopToolStripMenuItem_Click(Nothing, EventArgs.Empty)
            Assert.Equal("Stop", tray.Tag)
            Assert.True(File.Exists(marker))
        Finally
            tray.Dispose()
            ' Mono finalizes the tray icon whose form was disposed; done here while X is still there.
            GC.Collect() : GC.WaitForPendingFinalizers()
            If Not hadMarker Then File.Delete(marker)
        End Try

        Dim logDir As String = Path.Combine(Application.StartupPath, "Log", "RecordingServer")
        Dim oldLog As String = Path.Combine(logDir, "RecordingServerLog_20010102.log")
        File.WriteAllText(oldLog, "first line" & vbLf & "camera one" & vbLf & "camera two" & vbLf)
        Dim viewer As New RecordingServer.ViewLog
        Dim text As RichTextBox = Member(Of RichTextBox)(viewer, "txtLogs")
        Dim today As String = Path.Combine(logDir, "RecordingServerLog_" & Format(Now, "yyyyMMdd") & ".log")
        Dim todayLoads, dateChanges As Integer
        AddHandler text.TextChanged, Sub() If text.Text = File.ReadAllText(today) Then todayLoads += 1
        AddHandler Member(Of DateTimePicker)(viewer, "DTP1").ValueChanged, Sub() dateChanges += 1
        Dim shown As Boolean = False
        AddHandler viewer.Shown, Sub() shown = True
        Try
            ' Mono raises Load before its Invoke knows the form's thread, unless the handle was made
            ' before: then Load's thread loads on the form's thread, not at once on its own.
            Dim handle As IntPtr = viewer.Handle
            viewer.Show()
            ' Today's log is loaded by Load's thread and again for each date change (Shown sets the
            ' picker to today): the other date is chosen only after all of them.
            Pump(Function() shown AndAlso todayLoads >= 1 + dateChanges)
            Assert.Contains("Recording server manually stopped.", text.Text)

            Member(Of DateTimePicker)(viewer, "DTP1").Value = #1/2/2001#
            Pump(Function() text.Text.StartsWith("first line"))
            Assert.Equal(File.ReadAllText(oldLog), text.Text)

            Member(Of ToolStripButton)(viewer, "tsBtnSearch").PerformClick()
            Member(Of ToolStripTextBox)(viewer, "tsTxtSearch").Text = "first"
            Member(Of ToolStripButton)(viewer, "tsBtnSearchNext").PerformClick()
            Assert.Equal(0, text.SelectionStart)
            Member(Of ToolStripTextBox)(viewer, "tsTxtSearch").Text = "camera"
            Member(Of ToolStripButton)(viewer, "tsBtnSearchNext").PerformClick()
            Assert.Equal(text.Text.IndexOf("camera"), text.SelectionStart)
            Assert.Equal(6, text.SelectionLength)

            File.AppendAllText(oldLog, "added later" & vbLf)
            Member(Of ToolStripButton)(viewer, "ToolStripButtonRefreshLog").PerformClick()
            Assert.EndsWith("added later" & vbLf, text.Text)
        Finally
            viewer.Dispose()
            File.Delete(oldLog)
        End Try
    End Sub

    Private Shared Function Member(Of T)(ByVal form As Object, ByVal name As String) As T
        Return CType(form.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), T)
    End Function

    Private Shared Sub Pump(ByVal done As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        While Not done() AndAlso Now < until
            Application.DoEvents()
            Thread.Sleep(50)
        End While
    End Sub

    ' The client program's calls: a manual recording started and stopped, statuses asked,
    ' a schedule change, a recording path change, the server stopped, and the watchdog's "Stop".
    <Fact>
    Public Sub IpcCallsAreServedAndAnswered()
        StartServer()
        Dim rs As ICommunicationService = Client()
        ' The IPC service is published just after "Start" is sent: asked until it answers.
        WaitUntil(Function()
                      Try
                          rs.RequestForRecordingServerStatus()
                          Return True
                      Catch ex As Runtime.Remoting.RemotingException
                          Return False
                      End Try
                  End Function, 10)
        Dim manual As String = Path.Combine(Store("Storage"), "Record", "Recordings", "DVR1", "Manual", "CH_3", "Recordings")
        rs.SendRecordingCommandforStartStop("DVR1", "DVR", "127.0.0.1", DevicePort.ToString(), "admin", "1234", "ELR4D", 0, "Manual", True, "2")
        WaitUntil(Function() Recordings(manual).Length > 0, 20)
        Assert.Single(Recordings(manual))
        rs.RequestRecordingStatusWithRecordingType("DVR1|Camera1", "2")
        WaitUntil(Function() Heard("ReceiveRecordingStatusWithRecordingType(""Camera1"", ""Manual"", False, ""2"")"), 10)
        Assert.True(Heard("ReceiveRecordingStatusWithRecordingType(""DVR1"", ""Manual"", True, ""2"")"))

        rs.SendRecordingCommandforStartStop("DVR1", "DVR", "127.0.0.1", DevicePort.ToString(), "admin", "1234", "ELR4D", 0, "Manual", False, "2")
        WaitUntil(Function() LogText("Log").Contains("Recording stopped for Device Name : DVR1"), 10)
        ' The session leaves the server's collection just after that log line: asked until it has.
        WaitUntil(Function()
                      rs.RequestRecordingStatusWithRecordingType("DVR1", "2")
                      Return Heard("ReceiveRecordingStatusWithRecordingType(""DVR1"", ""Manual"", False, ""2"")")
                  End Function, 10)
        Assert.True(Heard("ReceiveRecordingStatusWithRecordingType(""DVR1"", ""Manual"", False, ""2"")"))

        rs.RecordScheduleChange("Camera1", "0")
        WaitUntil(Function() Heard("CheckRecordingStatus(""Camera1"", False, ""0"")"), 10)
        Assert.Contains("Schedule changed for Device Name : Camera1", LogText("Log"))

        rs.RequestforRecordingPathChange(Store("Other"))
        WaitUntil(Function() LogText("Log").Contains("Recording path changed : " & Store("Other")), 10)
        rs.SendRecordingCommandforStartStop("Camera1", "IP Camera", "127.0.0.1", DevicePort.ToString(), "admin", "1234", "EAN3200", 0, "Manual", True, "0")
        Dim moved As String = Path.Combine(Store("Other"), "Record", "Recordings", "Camera1", "Manual", "Recordings")
        WaitUntil(Function() Recordings(moved).Length > 0, 20)
        Assert.Single(Recordings(moved))

        rs.RequestForRecordingServerStatus()
        WaitUntil(Function() Heard("ReceiveRecordingServerStatus(""Start"")"), 10)
        rs.RequestForRecordingServerStartStop(False)
        Thread.Sleep(1500)
        rs.RequestForRecordingServerStatus()
        WaitUntil(Function() Heard("ReceiveRecordingServerStatus(""Stop"")"), 10)
        Assert.True(Heard("ReceiveRecordingServerStatus(""Stop"")"))

        ' The watchdog's request: RecordingServer ends inside the call, so the call does not return.
        Try
            rs.RunStatus("Stop", "RecordingServer")
        Catch ex As Runtime.Remoting.RemotingException
        End Try
        Assert.True(server.WaitForExit(20000))
        Assert.Contains("Recording server stopped by Watch dog", LogText("Log"))
    End Sub

    ' The enabled storage path has less room than its minspace: recording moves to the next
    ' path with room.
    <Fact>
    Public Sub LowSpaceSwitchesRecordingToTheNextStoragePath()
        Sql("update StoragePath set minspace=100000000; insert into StoragePath (srno, Path, isEnabled, minspace, releasespace) values (2, @p0, 0, 0, 0)", Store("Second"))
        Schedule(2, Today, "00:00", "23:59", 0)
        StartServer()
        Dim second As String = Path.Combine(Store("Second"), "Record", "Recordings", "Camera1", "Schedule", "Recordings")
        WaitUntil(Function() Recordings(second).Length > 0, 60)
        Assert.Single(Recordings(second))
        Assert.Equal("0|1", Sql("select group_concat(isEnabled, '|') from (select isEnabled from StoragePath order by srno)"))
    End Sub

    ' The other way out of a full disk: with Overwritefiles set and no path with room, the oldest
    ' recordings go, until releasespace is freed.
    <Fact>
    Public Sub FullDiskWithOverwriteDeletesTheOldestRecording()
        Sql("update StoragePath set minspace=100000000, releasespace=1; update Overwritefiles set Overwrite=1")
        Dim old As String = Path.Combine(Store("Storage"), "Record", "Recordings", "Old", "Schedule", "Recordings")
        Directory.CreateDirectory(old)
        ' A snapshot is kept and frees nothing, so the oldest recording still goes.
        For Each name As String In {"4.jpg", "3.evf", "2.evf"}
            File.WriteAllBytes(Path.Combine(old, name), New Byte(1048575) {})
            File.SetLastWriteTime(Path.Combine(old, name), Now.AddYears(-Val(name)))
        Next
        Schedule(2, Today, "00:00", "23:59", 0)
        StartServer()
        ' A file is logged just after it is deleted.
        Dim deleteLog As String = Path.Combine(install, "DeleteFilesLogScheduler.txt")
        WaitUntil(Function() File.Exists(deleteLog) AndAlso File.ReadAllText(deleteLog).Contains(Path.Combine(old, "3.evf")), 60)
        Assert.Contains(Path.Combine(old, "3.evf"), File.ReadAllText(deleteLog))
        Assert.False(File.Exists(Path.Combine(old, "3.evf")))
        Assert.True(File.Exists(Path.Combine(old, "2.evf")))
        Assert.True(File.Exists(Path.Combine(old, "4.jpg")))
    End Sub

    ' At midnight the next day's schedules are loaded.
    <Fact>
    Public Sub DateChangeLoadsTheNewDaysSchedules()
        Schedule(2, Today.AddDays(1), "00:00", "23:59", 0)
        StartServer(Today.AddDays(1).AddSeconds(-15))
        Dim camera As String = Path.Combine(Store("Storage"), "Record", "Recordings", "Camera1", "Schedule", "Recordings")
        Assert.Empty(Recordings(camera))
        WaitUntil(Function() Recordings(camera).Length > 0, 40)
        Assert.Single(Recordings(camera))
        Assert.StartsWith(Today.AddDays(1).ToString("yyyyMMdd"), Path.GetFileName(Recordings(camera)(0)))
    End Sub

    ' A device reached through its DDNS name is resolved by frmResolveHost (the device server
    ' stands in for the DDNS service as the HTTP proxy) and recorded at the address it resolves to.
    <Fact>
    Public Sub DdnsDeviceIsRecordedAtItsResolvedAddress()
        Sql("update DeviceConfig set IP='', Port=0, UseDDNS=1, DDNS='camera1' where DeviceName='Camera1'")
        Schedule(2, Today, "00:00", "23:59", 0)
        proxy = "http://127.0.0.1:" & DevicePort
        StartServer()
        Dim camera As String = Path.Combine(Store("Storage"), "Record", "Recordings", "Camera1", "Schedule", "Recordings")
        WaitUntil(Function() Recordings(camera).Length > 0, 30)
        Assert.Single(Recordings(camera))
    End Sub

    ' A password with a "/" does not end the server when its DDNS name is looked up; the device then
    ' refuses the password and is retried.
    <Fact>
    Public Sub DdnsDeviceWithASlashInItsPasswordDoesNotEndTheServer()
        Sql("update DeviceConfig set IP='', Port=0, UseDDNS=1, DDNS='camera1', Passcode='pa/ss' where DeviceName='Camera1'")
        Schedule(2, Today, "00:00", "23:59", 0)
        proxy = "http://127.0.0.1:" & DevicePort
        StartServer()
        WaitUntil(Function() LogText("ErrorLog").Contains("GetDeviceStatus"), 30)
        Assert.Contains("GetDeviceStatus", LogText("ErrorLog"))
        Assert.False(server.HasExited)
    End Sub

    ''' <summary>A Function of one of 022's modules (Friend to the tests), called.</summary>
    Private Shared Function ModuleMember(ByVal moduleName As String, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = GetType(RecordingServer.FrameRate).Assembly.GetType("RecordingServer." & moduleName)
        Return t.GetMethod(name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, args.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(Nothing, args)
    End Function

    ' The frame rate written beside each recording: frames counted per second of the device's
    ' millisecond time stamps.
    <Fact>
    Public Sub FrameRateCountsTheFramesOfEachSecond()
        Dim rate As New RecordingServer.FrameRate
        rate.j("1000000000000")
        For Each ms As String In {"1000000000200", "1000000000400", "1000000000600", "1000000000800"}
            Assert.Equal(0S, rate.j(ms))
        Next
        Assert.Equal(5S, rate.j("1000000001000"))
        Assert.Equal(5S, rate.fps)
    End Sub

    ' Model list entries and device answers are read with getACKValueOf: the first element's
    ' text, "err" when the element is not closed or not opened.
    <Fact>
    Public Sub AckValueIsTheFirstElementsText()
        Assert.Equal("EAN3200", ModuleMember("Common", "getACKValueOf", "<Device><Model>EAN3200</Model><Model>X</Model></Device>", "Model"))
        Assert.Equal("", ModuleMember("Common", "getACKValueOf", "<Model></Model>", "Model"))
        Assert.Equal("err", ModuleMember("Common", "getACKValueOf", "<Model>EAN3200", "Model"))
        Assert.Equal("err", ModuleMember("Common", "getACKValueOf", "EAN3200</Model>", "Model"))
    End Sub
End Class
