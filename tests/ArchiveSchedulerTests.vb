Imports System.Reflection
Imports System.Net
Imports System.Threading
Imports System.Collections.Concurrent
Imports System.Globalization

' ArchiveScheduler (001) runs in this process as its Sub Main starts it, on a copy of the install's
' Config (ParaAplPath and connectionObj point at the copy), with the client program's stand-in
' (CMS.exe) and devices of the test's own: each device is a port of one HttpListener that answers
' Disk.xml, Archive.cgi and the frames the LightWeightOcx stand-in fetches, in the mode the test
' gives it. A test adds a device and a schedule of today that is already due, and has the program
' load today's schedules again, as it does when the date changes.
Public Class ArchiveSchedulerFixture
    Implements IDisposable

    Public ReadOnly Asm As Assembly = GetType(ArchiveScheduler.Form1).Assembly
    Public ReadOnly StartUp As Type = Asm.GetType("ArchiveScheduler.StartUpMain")
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "arch" & Guid.NewGuid().ToString("N"))
    Public ReadOnly BasePort As Integer = 18280
    Public ReadOnly Modes As New ConcurrentDictionary(Of Integer, String)
    Public ReadOnly CmsOutput As New Text.StringBuilder
    Private ReadOnly listener As New HttpListener
    Private ReadOnly cms As New Process
    Private ReadOnly cn As Object
    Private nextDevice As Integer = 100

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Dir, "Config"))
        For Each f As String In {"Para.apl", "paraL.apl", "Deviceconfig.dev"}
            File.Copy(Path.Combine(Application.StartupPath, "Config", f), Path.Combine(Dir, "Config", f))
        Next
        cn = Activator.CreateInstance(Asm.GetType("System.Data.OleDb.OleDbConnection"), "Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & Path.Combine(Dir, "Config", "Para.apl"))
        Exec("Delete From ArchiveSchedule")
        Exec("Delete From ArchiveLog")
        Exec("Update StoragePath Set Path=?", Path.Combine(Dir, "Storage"))

        For i As Integer = 0 To 19
            listener.Prefixes.Add("http://127.0.0.1:" & (BasePort + i) & "/")
        Next
        listener.Start()
        Dim th As New Thread(AddressOf Serve)
        th.IsBackground = True
        th.Start()

        cms.StartInfo.FileName = "mono"
        cms.StartInfo.Arguments = """" & Path.Combine(Application.StartupPath, "CMS.exe") & """"
        cms.StartInfo.UseShellExecute = False
        cms.StartInfo.RedirectStandardOutput = True
        AddHandler cms.OutputDataReceived, Sub(s, e)
                                               SyncLock CmsOutput
                                                   CmsOutput.AppendLine(e.Data)
                                               End SyncLock
                                           End Sub
        cms.Start()
        cms.BeginOutputReadLine()
        WaitFor(Function() Output().Contains("HostRemoteObj"), 20)

        StartUp.GetField("ParaAplPath").SetValue(Nothing, Path.Combine(Dir, "Config") & "/")
        StartUp.GetField("connectionObj").SetValue(Nothing, Activator.CreateInstance(Asm.GetType("System.Data.OleDb.OleDbConnection"), "Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & Path.Combine(Dir, "Config", "Para.apl")))
        ' Mono posts every Windows Forms async completion (a PictureBox's load, ...) to the thread that
        ' first made a WindowsFormsSynchronizationContext: that is to be this one, not 001's UI thread,
        ' which ends with the fixture.
        Dim context As New WindowsFormsSynchronizationContext()
        Dim ui As New Thread(Sub() StartUp.GetMethod("main").Invoke(Nothing, Nothing))
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        WaitFor(Function() Progress() IsNot Nothing AndAlso Progress().IsHandleCreated, 30)
        Thread.Sleep(2000)
    End Sub

    Public Function Output() As String
        SyncLock CmsOutput
            Return CmsOutput.ToString()
        End SyncLock
    End Function

    Private Sub Serve()
        While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            ThreadPool.QueueUserWorkItem(Sub(o) Answer(ctx))
        End While
    End Sub

    ' ok, nodisk (Disk Status 0), nodata (Size 0), loss (no frames).
    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim mode As String = Modes.GetOrAdd(ctx.Request.Url.Port, "ok")
        Dim body As Byte() = Nothing
        Select Case ctx.Request.Url.AbsolutePath
            Case "/Disk.xml", "/cgi-bin/Disk.xml"
                body = Text.Encoding.ASCII.GetBytes("<DiskInfo><Disk><Status>" & If(mode = "nodisk", 0, 1) & "</Status></Disk></DiskInfo>")
            Case "/Archive.cgi", "/cgi-bin/Archive.cgi"
                body = Text.Encoding.ASCII.GetBytes("<Archive><Size>" & If(mode = "nodata", 0, 2048) & "</Size></Archive>")
            Case "/cgi-bin/DateTime.xml"
                body = Text.Encoding.ASCII.GetBytes("<DateTime><timeZone>GMT+01:00</timeZone></DateTime>")
            Case "/Device/Frame"
                If mode <> "loss" Then body = Text.Encoding.ASCII.GetBytes("frame of channel " & ctx.Request.QueryString("channel"))
        End Select
        If body Is Nothing Then
            ctx.Response.StatusCode = 503
            ctx.Response.Close()
        Else
            ctx.Response.Close(body, False)
        End If
    End Sub

    Public Function Progress() As Form
        Return Application.OpenForms("frmArchiverProgress")
    End Function

    Public Function OnUi(ByVal f As Func(Of Object)) As Object
        Return Progress().Invoke(f)
    End Function

    Public Function Control(ByVal name As String) As Object
        Return OnUi(Function() Progress().Controls.Find(name, True)(0))
    End Function

    ' The texts of a list's rows, each as "Device|column 2|...".
    Public Function Rows(ByVal list As String) As String()
        Return OnUi(Function()
                        Dim lv As ListView = Progress().Controls.Find(list, True)(0)
                        Return lv.Items.Cast(Of ListViewItem)().Select(Function(it) String.Join("|", it.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
                    End Function)
    End Function

    Private Function Command(ByVal sql As String, ByVal values() As Object) As Object
        Dim cmd As Object = Activator.CreateInstance(Asm.GetType("System.Data.OleDb.OleDbCommand"), sql, cn)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        Return cmd
    End Function

    Public Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Dim cmd As Object = Command(sql, values)
        cn.Open()
        Try
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Sub

    Public Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Activator.CreateInstance(Asm.GetType("System.Data.OleDb.OleDbDataAdapter"), Command(sql, values)).Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' A device on a port of its own in the mode given, with a schedule of today from 00:00 to
    ''' 00:05 (due, so queued as soon as the schedules are loaded).
    ''' </summary>
    Public Function AddDevice(ByVal name As String, ByVal mode As String, Optional ByVal load As Boolean = True, Optional ByVal model As String = "ELR4D") As Integer
        Dim id As Integer = Interlocked.Increment(nextDevice)
        Dim port As Integer = BasePort + id - 100
        If mode = "unreachable" Then port = 1 Else Modes(port) = mode
        Exec("Insert Into DeviceConfig (DeviceID, DeviceName, DeviceModel, DeviceType, IP, Port, UserName, Passcode, AllowArchive) Values (?, ?, ?, 'DVR', '127.0.0.1', ?, 'admin', '1234', True)", id, name, model, port)
        Exec("Insert Into ArchiveSchedule (DeviceID, Days, StartTime, EndTime, Channel, MaskValue, VideoType, ScheduleEnabled) Values (?, ?, '00:00', '00:05', '1', '1,2|3', 'Main Stream', True)", id, Today.ToString("ddd", New CultureInfo("en-US")))
        If load Then LoadSchedules()
        Return port
    End Function

    Public Sub LoadSchedules()
        StartUp.GetMethod("GetArchiveSchedules", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
    End Sub

    ''' <summary>Waits until the device's task in ArchiveLog is completed or failed; its row.</summary>
    Public Function Outcome(ByVal name As String) As DataRow
        Dim rw As DataRow = Nothing
        WaitFor(Function()
                    Dim dt As DataTable = Query("Select * From ArchiveLog Where DeviceName=? And (Completed=True Or FailedTask=True)", name)
                    If dt.Rows.Count = 0 Then Return False
                    rw = dt.Rows(0)
                    Return True
                End Function, 60)
        Thread.Sleep(500)
        Return rw
    End Function

    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer)
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition()
            If Now > until Then Throw New TimeoutException("condition not met in " & seconds & " s")
            Thread.Sleep(200)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            StartUp.GetField("_dateSensor", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing).StopChecking()
        Catch ex As Exception
        End Try
        Try
            ' The tray icon goes with the UI thread: left to its finalizer, it fails at the exit.
            Progress().Invoke(New MethodInvoker(Sub()
                                                    Dim tray As Form = Application.OpenForms("Form1")
                                                    CType(tray.GetType().GetProperty("NotifyIcon1", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(tray), IDisposable).Dispose()
                                                    Application.ExitThread()
                                                End Sub))
        Catch ex As Exception
        End Try
        Try
            cms.Kill()
        Catch ex As Exception
        End Try
        listener.Stop()
        Try
            Directory.Delete(Dir, True)
        Catch ex As Exception
        End Try
    End Sub
End Class

Public Class ArchiveSchedulerTests
    Implements IClassFixture(Of ArchiveSchedulerFixture)

    Private ReadOnly fx As ArchiveSchedulerFixture

    Public Sub New(ByVal fixture As ArchiveSchedulerFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub StartsInTheTrayAndTellsTheClientProgram()
        Dim tray As Form = Application.OpenForms("Form1")
        Dim icon As NotifyIcon = tray.GetType().GetField("_NotifyIcon1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(tray)
        Assert.True(icon.Visible)
        Assert.Equal("Auto Archive Schedule Server", icon.Text)
        Assert.Contains("RunStatus(""Start"", ""ArchiveScheduler"")", fx.Output())
        ' The progress window was loaded hidden, with its clock running.
        Assert.False(fx.Progress().Visible)
        Assert.StartsWith("Now : ", fx.OnUi(Function() fx.Progress().Controls.OfType(Of StatusStrip)().First().Items(0).Text))
    End Sub

    <Fact>
    Public Sub ArchivesADuePeriodIntoTheArchivePath()
        fx.AddDevice("ArchOk", "ok")
        Dim rw As DataRow = fx.Outcome("ArchOk")

        Assert.True(rw("Completed"))
        Assert.False(rw("FailedTask"))
        Assert.Equal("Completed.", rw("Remark"))
        Dim file As String = rw("ArchivedFile").ToString().Replace("\", "/")
        Assert.StartsWith(Path.Combine(fx.Dir, "Storage", "ArchOk") & "/", file)
        Assert.EndsWith(".avr", file)
        Assert.Contains("frame of channel 2", IO.File.ReadAllText(file))
        ' The period's start as seconds since 1970 counted from local time, as the DVR is asked.
        Assert.Equal(CLng((Today - New Date(1970, 1, 1)).TotalSeconds).ToString(), rw("xUTCStartTime"))
        Assert.Equal(CLng((Today.AddMinutes(5) - New Date(1970, 1, 1)).TotalSeconds).ToString(), rw("xUTCEndTime"))
        Assert.Contains(fx.Rows("lvuCompleted"), Function(r) r.StartsWith("ArchOk|") AndAlso r.EndsWith("|1,2"))
        ' A Paragon960 DVR is asked in its own UTC: its zone, GMT+01:00, is taken off.
        fx.AddDevice("Arch960", "ok", True, "EPHD-08")
        Assert.Equal(CLng((Today - New Date(1970, 1, 1)).TotalSeconds - 3600).ToString(), fx.Outcome("Arch960")("xUTCStartTime"))

        ' Loading the schedules again does not queue the archived period a second time.
        fx.LoadSchedules()
        Thread.Sleep(3000)
        Assert.Equal(1, fx.Query("Select * From ArchiveLog Where DeviceName='ArchOk'").Rows.Count)
        Assert.Empty(fx.Rows("lvuQueued"))
    End Sub

    <Fact>
    Public Sub FailuresGoToTheFailedListWithTheirRemarkAndTheNextTaskStarts()
        fx.AddDevice("ArchGone", "unreachable", False)
        fx.AddDevice("ArchNoDisk", "nodisk", False)
        fx.AddDevice("ArchNoData", "nodata", False)
        fx.AddDevice("ArchLoss", "loss", False)
        fx.AddDevice("ArchAfter", "ok", False)
        fx.LoadSchedules()

        Assert.Equal("Device not reachable.", fx.Outcome("ArchGone")("Remark"))
        Assert.Equal("Disk not available.", fx.Outcome("ArchNoDisk")("Remark"))
        Assert.Equal("Data not found.", fx.Outcome("ArchNoData")("Remark"))
        Assert.Equal("Connection lost.", fx.Outcome("ArchLoss")("Remark"))
        For Each name As String In {"ArchGone", "ArchNoDisk", "ArchNoData", "ArchLoss"}
            Assert.True(fx.Outcome(name)("FailedTask"))
        Next
        Assert.True(fx.Outcome("ArchAfter")("Completed"))

        Dim failed() As String = fx.Rows("lvuFailure")
        Assert.Contains(failed, Function(r) r.StartsWith("ArchGone|Device not reachable.|"))
        Assert.Contains(failed, Function(r) r.StartsWith("ArchNoDisk|Disk not available.|"))
        Assert.Contains(failed, Function(r) r.StartsWith("ArchNoData|Data not Found.|"))
        Assert.Contains(failed, Function(r) r.StartsWith("ArchLoss|Connection lost.|"))
        Assert.Contains(fx.Rows("lvuCompleted"), Function(r) r.StartsWith("ArchAfter|"))
        Assert.False(StartUpField("ifInProgress"))
    End Sub

    ' Shown lists ArchiveLog again: tasks no longer in it leave both lists and the tab titles' counts.
    <Fact>
    Public Sub ShownListsOnlyTheTasksInArchiveLog()
        fx.AddDevice("ArchGoneFromLog", "nodisk")
        Assert.True(fx.Outcome("ArchGoneFromLog")("FailedTask"))
        fx.Exec("Delete From ArchiveLog")
        Dim titles As String = fx.OnUi(Function()
                                           fx.Progress().GetType().GetMethod("RetrieveArchiveLog").Invoke(fx.Progress(), Nothing)
                                           Dim pages As TabControl = fx.Control("sstTask")
                                           Return pages.TabPages(0).Text & "|" & pages.TabPages(1).Text
                                       End Function)
        Assert.Empty(fx.Rows("lvuFailure"))
        Assert.Empty(fx.Rows("lvuQueued"))
        Assert.DoesNotContain("(", titles)
    End Sub

    <Fact>
    Public Sub StartArchivingRunsAFailedTaskAgain()
        Dim port As Integer = fx.AddDevice("ArchRetry", "nodisk")
        Assert.True(fx.Outcome("ArchRetry")("FailedTask"))
        fx.Modes(port) = "ok"

        fx.OnUi(Function()
                    CType(fx.Control("sstTask"), TabControl).SelectedIndex = 1
                    Dim lv As ListView = fx.Control("lvuFailure")
                    lv.Items.Cast(Of ListViewItem)().First(Function(it) it.Text = "ArchRetry").Selected = True
                    CType(fx.Progress().GetType().GetField("_ToolStripMenuItemStartArchiving", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(fx.Progress()), ToolStripMenuItem).PerformClick()
                    Return Nothing
                End Function)

        ' The row is updated before the task moves to the completed list.
        ArchiveSchedulerFixture.WaitFor(Function() fx.Query("Select * From ArchiveLog Where DeviceName='ArchRetry' And Completed=True").Rows.Count = 1 AndAlso fx.Rows("lvuCompleted").Any(Function(r) r.StartsWith("ArchRetry|")), 60)
        Assert.DoesNotContain(fx.Rows("lvuFailure"), Function(r) r.StartsWith("ArchRetry|"))
        Assert.Contains(fx.Rows("lvuCompleted"), Function(r) r.StartsWith("ArchRetry|"))
    End Sub

    <Fact>
    Public Sub QueueMenuMovesUpAndRemovesWhileAnArchiveRuns()
        Dim first, second As String
        SetStartUpField("ifInProgress", True)
        Try
            fx.AddDevice("ArchFirst", "ok", False)
            fx.AddDevice("ArchSecond", "ok", False)
            fx.LoadSchedules()
            ArchiveSchedulerFixture.WaitFor(Function() fx.Rows("lvuQueued").Length = 2, 30)
            first = fx.Rows("lvuQueued")(0).Split("|"c)(0)
            second = fx.Rows("lvuQueued")(1).Split("|"c)(0)

            ClickOnQueued(second, "_MoveUpToolStripMenuItem")
            Assert.Equal({second, first}, fx.Rows("lvuQueued").Select(Function(r) r.Split("|"c)(0)).ToArray())

            ClickOnQueued(second, "_QueueToolStripMenuItemRemoveFromQueue")
            Assert.Equal({first}, fx.Rows("lvuQueued").Select(Function(r) r.Split("|"c)(0)).ToArray())
            Assert.Equal(0, fx.Query("Select * From ArchiveLog Where DeviceName=?", second).Rows.Count)
            Assert.Equal(1, fx.Query("Select * From ArchiveLog Where DeviceName=? And Remark='Queued'", first).Rows.Count)
        Finally
            SetStartUpField("ifInProgress", False)
        End Try
        ' Nothing runs any more: the queue's head is archived when the server starts the queue.
        fx.OnUi(Function()
                    fx.StartUp.GetMethod("UseClsWorkerClassToInitiateArchiveFromQueuedTask").Invoke(Nothing, Nothing)
                    Return Nothing
                End Function)
        ArchiveSchedulerFixture.WaitFor(Function() fx.Rows("lvuQueued").Length = 0 AndAlso fx.Rows("lvuCompleted").Any(Function(r) r.StartsWith(first & "|")), 60)
    End Sub

    <Fact>
    Public Sub ProgressOfTheRunningTaskShowsInTheGridRow()
        Dim rw As DataRow = fx.Query("Select * From ArchiveLog Where 1=0").NewRow()
        rw("DeviceName") = "ArchGrid"
        rw("Days") = "Mon"
        rw("StartTime") = "14-Dec-2026 08:00"
        rw("EndTime") = "14-Dec-2026 09:00"
        Dim cells As String() = fx.OnUi(Function()
                                            fx.StartUp.GetMethod("Prgress").Invoke(Nothing, New Object() {40, rw})
                                            fx.StartUp.GetMethod("Prgress").Invoke(Nothing, New Object() {60, rw})
                                            Dim grid As DataGridView = fx.Control("DataGridView1")
                                            Dim texts As String() = grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))).ToArray()
                                            grid.Rows.Clear()
                                            fx.StartUp.GetField("col").GetValue(Nothing).Clear()
                                            Return texts
                                        End Function)
        Assert.Equal({"ArchGrid|Monday 14-Dec-2026 08:00 - 14-Dec-2026 09:00|60"}, cells)
    End Sub

    Private Sub ClickOnQueued(ByVal device As String, ByVal item As String)
        fx.OnUi(Function()
                    CType(fx.Control("sstTask"), TabControl).SelectedIndex = 0
                    Dim lv As ListView = fx.Control("lvuQueued")
                    lv.Items.Cast(Of ListViewItem)().First(Function(it) it.Text = device).Selected = True
                    CType(fx.Progress().GetType().GetField(item, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(fx.Progress()), ToolStripMenuItem).PerformClick()
                    Return Nothing
                End Function)
    End Sub

    Private Function StartUpField(ByVal name As String) As Object
        Return fx.StartUp.GetField(name).GetValue(Nothing)
    End Function

    Private Sub SetStartUpField(ByVal name As String, ByVal value As Object)
        fx.StartUp.GetField(name).SetValue(Nothing, value)
    End Sub
End Class
