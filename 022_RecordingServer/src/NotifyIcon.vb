' Runs the recording server as a hidden tray form: start, stop and schedule requests arrive as
' Common events and over .NET Remoting IPC, each device channel gets one capture session on the
' ActiveX control, and every delivered frame is appended to a file. A session is a
' RecordingEngineFormat stored in Common.RecCollection under its session ID, and
' Common.RecCollectionDevice maps "device|channel" to that ID, so both change together. Work on
' the control is marshalled to the form's thread with Me.Invoke. Lost connections stop the session
' and start a TimerClass reconnect, and a timer watches free space on the storage path.
Imports System
Imports System.Data.OleDb
Imports System.Threading
Imports System.Text
Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.Remoting.Channels.ipc
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting
Imports System.Drawing
Public Class NotifyIcon


    Dim check As Integer = 0
    ''' <summary>
    ''' One Jet OLE DB connection is shared by every query in this form. Methods open it only when
    ''' its State is 0 (Closed) and then leave it open, while the storage code closes and reopens it
    ''' before its updates.
    ''' </summary>
    Dim connectionObj As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0.;Data Source=" & Application.StartupPath & "\Config\Para.apl;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
    ''' <summary>
    ''' Remoting proxy to the other process's ICommunicationService. Every caller rebuilds it with
    ''' Activator.GetObject just before use, so the field only holds whichever proxy was made last.
    ''' </summary>
    Public SharedObj As SharedInterfaces.ICommunicationService
    ''' <summary>
    ''' Holds only the most recently created reconnect timer. Timers that must be found and
    ''' cancelled later are also stored in Common.DisconnectRecCollectionDevice under
    ''' "device|channel".
    ''' </summary>
    Dim reconnectTimer As TimerClass
    ''' <summary>
    ''' Compared with the StoragePath row count in Checkrecordingspace and reset to 0 there. Nothing
    ''' in this form increases it.
    ''' </summary>
    Dim count As Integer = 0
    Dim flagsetpath As Integer = 0
    ''' <summary>
    ''' StoragePath rows for the path Checkrecordingspace is working on, with row 0 read as the
    ''' current storage path. CameraReachable declares its own local dtab and does not touch this
    ''' one.
    ''' </summary>
    Dim dtab As New DataTable()
    Dim flagstart As Integer = 0
    ''' <summary>
    ''' Decides whether RecordFunctionFromDelegate may switch the space timer back on. Within this
    ''' form it starts True and is only ever set to False, when free space first falls to the low
    ''' limit.
    ''' </summary>
    Dim enablerecordtimerflag As Boolean = True
    ''' <summary>
    ''' Per-session state for one device channel being recorded. CaptureFrames reads it on every
    ''' frame to build the file path and timestamps, and StopRecord and the connection-loss handler
    ''' read it to release the session and reconnect it.
    ''' </summary>
    Public Class RecordingEngineFormat
        ''' <summary>
        ''' Handle returned by CreateCaptureFrameHandler and later passed to
        ''' ReleaseCaptureFrameHandler. A value of 0 means the capture did not start, and
        ''' RecordingActive mirrors that.
        ''' </summary>
        Public RecordingHandleID As Integer
        Public DeviceName As String = ""
        Public DeviceModel As String = ""
        Public IP As String = ""
        Public Port As String = ""
        Public UserName As String = ""
        Public Password As String = ""
        ''' <summary>
        ''' Storage root. Files go under RecordingPath\Record\Recordings\DeviceName\RecordingType,
        ''' then \CH_n for non-IP-camera devices, then \Recordings.
        ''' </summary>
        Public RecordingPath As String = ""
        ''' <summary>
        ''' Base name in yyyyMMddHHmmss form, without an extension. The video file adds .evf, and
        ''' the frame-rate file uses the bare name.
        ''' </summary>
        Public FileName As String = ""
        ''' <summary>
        ''' The 32-character key from getSessionID. It is the Common.RecCollection key and is handed
        ''' to the control, so frame and connection-loss events carry it back.
        ''' </summary>
        Public SessionID As String = ""
        Public EndTime As String = ""
        Public Stream As String = ""
        ''' <summary>
        ''' Zero-based channel held as a string. Paths add 1 to it, so channel "0" is written under
        ''' CH_1.
        ''' </summary>
        Public Channel As String = ""
        Public RecordingType As String = ""
        Public RecordingActive As Boolean = False
        Public DeviceType As String = ""
        Public TimerClassObject As RecordingTimer = Nothing
        Public FPS As FrameRate  'frame rate 
        ''' <summary>
        ''' Used only for non-IP-camera sessions. False means the next frame starts a new file named
        ''' from that frame's time. CaptureFrames sets it True after the first write, and
        ''' CreateNewRecordFile resets it.
        ''' </summary>
        Public isFirstFramCapture As Boolean
        ''' <summary>
        ''' After the first frame, this value becomes the .evf file's creation time; after later
        ''' frames, FileModifiedTime becomes its last-write time. Both file times therefore follow
        ''' the device's frame clock rather than the PC clock.
        ''' </summary>
        Public FileCreatedTime As Date
        Public FileModifiedTime As Date
    End Class

    ''' <summary>
    ''' Device reachability checker. Its CameraReachable and DeviceNotReachable events feed the
    ''' reconnect path in this form.
    ''' </summary>
    Private WithEvents comm As New Communication
    Private WithEvents eventCls As EventClass
    ''' <summary>
    ''' Server-side IPC channel, registered at load so that other processes can call the MarshalIPC
    ''' singleton, and unregistered on exit.
    ''' </summary>
    Dim ipcRecordingServer As Ipc.IpcChannel

    Public Sub StopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click
        StopRecordingServer()
    End Sub

    ''' <summary>
    ''' Stops every session, logs the stop, reports "Stop" to the other process, switches the menus
    ''' and tray icon to the stopped state and leaves the xz.ef marker behind. The IPC failures are
    ''' swallowed, so the later steps run even when the other process is absent.
    ''' </summary>
    Public Sub StopRecordingServer()
        Try
            ' Finds this form by name among the open forms and calls StopRecord on it, which stops
            ' and clears every session.
            For i As Integer = 0 To Application.OpenForms.Count - 1
                If Application.OpenForms.Item(i).Name = "NotifyIcon" Then
                    Dim childForm As NotifyIcon = Application.OpenForms.Item("NotifyIcon")
                    childForm.StopRecord()
                End If
            Next
        Catch ex As Exception

        End Try
        If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
            Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
        End If
        ' The log file name is a global on StartUpMain and is reset before each write, because
        ' error handlers point it at the ErrorLog folder. The daily file name comes from today's
        ' date in yyyyMMdd form.
        StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
        StartUpMain.UpdateInLogFile("Recording server manually stopped.")

        Try
            ' Tag holds "Start" or "Stop". The status repliers send it as this server's state when
            ' they are asked over IPC.
            Me.Tag = "Stop"
            Dim ServerIP_PortName As String = "ipc://IPChannelName/ZenvalinRemoteObj"
            SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerIP_PortName), SharedInterfaces.ICommunicationService)
            SharedObj.RunStatus("Stop", "RecordingServer")
        Catch ex As Exception

        End Try
        StartToolStripMenuItem.Enabled = True
        StopToolStripMenuItem.Enabled = False
        ' Creates or truncates the empty marker file and closes the handle at once. The start
        ' paths delete it, so the file exists while the server is stopped or has exited.
        File.Create(Application.StartupPath + "\xz.ef").Close()
        ' Image 1 of ImageList1 is the stopped icon and image 0 the running one. The form icon is
        ' rebuilt from the bitmap and then copied to the tray icon.
        Me.Icon = Icon.FromHandle(CType(ImageList1.Images(1), Bitmap).GetHicon)
        Me.NotifyIcon1.Icon = Me.Icon
        check = 1S
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Last-chance logger for exceptions on any thread of the app domain. It writes the full
    ''' exception text, including the stack, to the same daily ErrorLog file the other error
    ''' handlers use.
    ''' </summary>
    Private Sub UnhandledExceptionEventHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Dim ex As Exception = TryCast(e.ExceptionObject, Exception)
        If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
            Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
        End If
        Thread.Sleep(200)
        StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
        StartUpMain.UpdateInLogFile(ex.ToString() + "==UnhandledExceptionEventHandler")
    End Sub

    ''' <summary>
    ''' Sets up the whole server in stages: exception logging, control events, the IPC status
    ''' report, Common event handlers, the remoting server, localized menu text, the watchdog
    ''' process and the application name. Each stage has its own Try, so a failure in one stage
    ''' still lets the later stages run.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Me.UnhandledExceptionEventHandler

        If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
            Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
        End If
        StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
        StartUpMain.UpdateInLogFile("Recording server started.")
        Try

            ' The form found by name is this instance. Its control stream is initialized before
            ' any capture handler is created, and the frame and connection-loss events are wired
            ' to this form's handlers.
            For i As Integer = 0 To Application.OpenForms.Count - 1
                If Application.OpenForms.Item(i).Name = "NotifyIcon" Then
                    Dim childForm As NotifyIcon = Application.OpenForms.Item(i)
                    childForm.AxLightWeightOcx1.InitialStream()
                    AddHandler childForm.AxLightWeightOcx1.OnConnectionLoss, AddressOf Me.AxLightWeightOcx1_OnConnectionLoss1
                    AddHandler childForm.AxLightWeightOcx1.CaptureFrame, AddressOf CaptureFrames
                End If
            Next



        Catch ex As Exception

            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==FormLoad1")
        End Try
        Try
            Try
                Me.Tag = "Start"
                ' Reports "Start" for this application. If the other process is not listening, the
                ' exception is swallowed and load continues.
                Dim ServerIP_PortName As String = "ipc://IPChannelName/ZenvalinRemoteObj"
                SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerIP_PortName), SharedInterfaces.ICommunicationService)
                SharedObj.RunStatus("Start", "RecordingServer")
            Catch ex As Exception

                Try

                Catch ex1 As Exception

                End Try

            End Try
        Catch ex As Exception

        End Try


        ' Common raises these events when requests arrive. The handlers that touch the ActiveX
        ' control marshal to the form's thread with Me.Invoke.
        Try
            AddHandler Common.eSendRecordingData, AddressOf StartRecord
            AddHandler Common.eReceivedRunStatus, AddressOf RequestReceivedFromWatchDogToRemoveNotifyIcon
            AddHandler Common.eReceivedRunStatusToSendPVP, AddressOf ReceiveApplicationStatusToSendPVP
            AddHandler Common.eRecordScheduleChange, AddressOf RecordScheduleChange
            AddHandler Common.eReconnectObject, AddressOf subReconnectObject
            AddHandler Common.eReceivedRecordingStatusWithRecordingType, AddressOf RecordingStatusWithRecordingTypeSendToPVP
            AddHandler Common.eRequestForRecordingServerStartStop, AddressOf subRequestForRecordingServerStartStop
            AddHandler Common.eRequestForRecordingServerStatus, AddressOf ServerRunningStatusReplierOnManualRecordingRequest
            AddHandler Common.eventRequestForRecordingPathChanged, AddressOf RecordingPathChanged

            ' Registers the channel named myClientStartRecording and publishes MarshalIPC as a
            ' singleton under the well-known name, so every caller shares one server object. If a
            ' channel of the same name is already registered, the exception is absorbed by the
            ' empty Catch.
            ipcRecordingServer = New Ipc.IpcChannel("myClientStartRecording")
            ChannelServices.RegisterChannel(ipcRecordingServer, False)
            RemotingConfiguration.RegisterWellKnownServiceType(GetType(MarshalIPC), "ZenvalinRemoteObj", WellKnownObjectMode.Singleton)
        Catch ex As Exception

        End Try

        Try
            ' Menu and tray texts come from StartUpMain.CheckCollection, looked up by their
            ' English text.
            StartToolStripMenuItem.ToolTipText = StartUpMain.CheckCollection("Stop") + StartUpMain.CheckCollection("Recording Server")
            StartToolStripMenuItem.Text = StartUpMain.CheckCollection("Start")
            StopToolStripMenuItem.ToolTipText = StartUpMain.CheckCollection("Stop") + StartUpMain.CheckCollection("Recording Server")
            StopToolStripMenuItem.Text = StartUpMain.CheckCollection("Stop")
            LogToolStripMenuItem1.Text = StartUpMain.CheckCollection("View Log")
            ExitToolStripMenuItem1.Text = StartUpMain.CheckCollection("Exit Recording Server")
            CancelToolStripMenuItem.Text = StartUpMain.CheckCollection("Cancel")
            NotifyIcon1.Text = StartUpMain.CheckCollection("Recording Server")

            ' Deleting the stop marker at load marks the server as running.
            If File.Exists(Application.StartupPath + "\xz.ef") Then
                File.Delete(Application.StartupPath + "\xz.ef")
            End If
            check = 1S
            Try
                ' Starts the watchdog executable in the application folder only when the file
                ' exists and no process of that name is running, so a second copy is not launched.
                If File.Exists(Application.StartupPath + "\PVWatchDog.exe") = True Then
                    Dim processlist As Process() = Diagnostics.Process.GetProcessesByName("PVWatchDog")
                    If processlist.Length = 0 Then
                        Dim myProcess As New Process()
                        With myProcess.StartInfo
                            .FileName = Application.StartupPath + "\PVWatchDog.exe"
                            .UseShellExecute = True
                        End With
                        myProcess.Start()
                    End If
                End If

            Catch ex As Exception
            End Try
            ' The form stays hidden, so the tray icon is the only visible part.
            Me.Hide()
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==FormLoad3")
        End Try
        Try
            ' The application and company names are taken from CompanyLogo only when the table has
            ' exactly one row. With zero or several rows, the globals keep their earlier values.
            Dim dtaabut As New OleDbDataAdapter("Select * from CompanyLogo", connectionObj)
            Dim dtababt As New DataTable
            dtababt.Clear()
            dtaabut.Fill(dtababt)
            If dtababt.Rows.Count = 1 Then
                Try
                    StartUpMain.g_ApplicationName = dtababt.Rows(0).Item("ApplicationName").ToString
                    StartUpMain.g_Manufacture = dtababt.Rows(0).Item("CompanyName").ToString
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Closing from the Normal window state is cancelled, and the form is hidden and minimized
    ''' instead. The exit menu is the path that ends the process, using End.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing


        Try
            If Me.WindowState = FormWindowState.Normal Then
                e.Cancel = True
                Me.Hide()
                Me.WindowState = FormWindowState.Minimized
            End If

        Catch ex As Exception

            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==FromClosing")
        End Try

    End Sub
    ''' <summary>
    ''' Handles a run-status message in which only Appname "RecordingServer" acts. The tray icon is
    ''' cleared and disposed on the form's thread before End stops the process, so no stale icon is
    ''' left in the notification area.
    ''' </summary>
    Private Sub RequestReceivedFromWatchDogToRemoveNotifyIcon(ByVal StartStopStatus As String, ByVal Appname As String)
        Try
            If Appname = "RecordingServer" Then
                Me.NotifyIcon1.Icon = Nothing
                Try
                    If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                        Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
                    End If
                    StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                    StartUpMain.UpdateInLogFile("Recording server stopped by Watch dog")
                    Me.Invoke(New MethodInvoker(AddressOf Me.NotifyIcon1.Dispose))
                    End
                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves recording to a new storage path. All sessions stop first, then the global path changes
    ''' and schedules are evaluated again with True so recording resumes there. The stop and the
    ''' restart sit in separate Try blocks, so a failed stop still lets the restart run.
    ''' </summary>
    Private Sub RecordingPathChanged(ByVal Path As String)
        Try
            If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile("Recording path changed : " + Path)
            Try
                StopRecord()
            Catch ex As Exception
                If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                    Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
                End If
                StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                StartUpMain.UpdateInLogFile(ex.Message + "==RecordingPathChangedStopRecording")
            End Try

            Try
                StartUpMain.longPathName = Path
                StartUpMain.GetPrioritizedScheduledData(True)
            Catch ex As Exception
                If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                    Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
                End If
                StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                StartUpMain.UpdateInLogFile(ex.Message + "==StartRecording")
            End Try

        Catch ex As Exception

            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==RecordingPathChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Answers a status query by sending the form Tag ("Start" or "Stop") to the other process
    ''' through a fresh proxy.
    ''' </summary>
    Private Sub ServerRunningStatusReplierOnManualRecordingRequest()
        Try



            Try
                'Combination Channels
                Dim ServerIP_PortName As String = "ipc://IPChannelName/ZenvalinRemoteObj"
                SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerIP_PortName), SharedInterfaces.ICommunicationService)
                SharedObj.ReceiveRecordingServerStatus(Me.Tag)
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Replies with RunStatus carrying the current Tag, but only when the request names this
    ''' application.
    ''' </summary>
    Private Sub ReceiveApplicationStatusToSendPVP(ByVal Appname As String)
        Try
            If Appname = "RecordingServer" Then


                Try
                    'Combination Channels
                    Dim ServerIP_PortName As String = "ipc://IPChannelName/ZenvalinRemoteObj"
                    SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerIP_PortName), SharedInterfaces.ICommunicationService)
                    SharedObj.RunStatus(Me.Tag, "RecordingServer")

                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' DeviceName and Channel are parallel pipe-separated lists, and entry i of each forms one key.
    ''' For example, "CamA|CamB" with "0|2" checks "CamA|0" and "CamB|2".
    ''' </summary>
    Private Sub RecordScheduleChange(ByVal DeviceName As String, ByVal Channel As String)
        Try
            If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile("Schedule changed for Device Name : " + DeviceName)

            Dim Info() As String
            Info = DeviceName.Split("|")
            Dim Channelinfo() As String = Channel.Split("|")

            Try
                ' Stops only the channels that are recording now. If Channel has fewer entries
                ' than DeviceName, the indexing fails and the inner Catch ends the loop at that
                ' point.
                For i As Integer = 0 To Info.Length - 1
                    If Common.RecCollectionDevice.Contains(Info(i).ToString() + "|" + Channelinfo(i)) Then
                        StopRecord(Info(i), , Common.RecCollectionDevice(Info(i).ToString() + "|" + Channelinfo(i)), Channelinfo(i))
                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                Dim ServerIP_PortName As String = "ipc://IPChannelName/ZenvalinRemoteObj"
                SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerIP_PortName), SharedInterfaces.ICommunicationService)
                ' Passes the unsplit lists on with False.
                SharedObj.CheckRecordingStatus(DeviceName, False, Channel)
            Catch ex As Exception
            End Try

            ' Each device's schedule is evaluated again after the stops, so a changed schedule can
            ' start recording once more.
            Try
                For i As Integer = 0 To Info.Length - 1
                    StartUpMain.GetPrioritizedScheduledData(Info(i), True)
                Next
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks the same channel for every device in the pipe list. A live session reports its own
    ''' RecordingType with True; otherwise "Manual" with False is sent.
    ''' </summary>
    Private Sub RecordingStatusWithRecordingTypeSendToPVP(ByVal DeviceName As String, ByVal channel As String)
        Try


            Dim ServerIP_PortName As String = "ipc://IPChannelName/ZenvalinRemoteObj"
            SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerIP_PortName), SharedInterfaces.ICommunicationService)
            Dim Info() As String
            Info = DeviceName.Split("|")

            For i As Integer = 0 To Info.Length - 1
                ' RecCollectionDevice yields the session ID, which then indexes RecCollection.
                If Common.RecCollectionDevice.Contains(Info(i) + "|" + channel) Then
                    SharedObj.ReceiveRecordingStatusWithRecordingType(Info(i), CType(Common.RecCollection(Common.RecCollectionDevice(Info(i) + "|" + channel)), RecordingEngineFormat).RecordingType, True, channel)
                Else
                    SharedObj.ReceiveRecordingStatusWithRecordingType(Info(i), "Manual", False, channel)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Invoke runs CameraReachable on the form's thread and blocks until it returns. Exceptions
    ''' thrown there surface here and are logged.
    ''' </summary>
    Private Sub comm_DeviceStatusCamera(ByVal data As String) Handles comm.CameraReachable
        Try
            Me.Invoke(New DelegateDeviceReachable(AddressOf CameraReachable), data)
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==comm.DeviceStatusCamera")
        End Try
    End Sub


    ''' <summary>
    ''' Decides whether a reachable device should record now. The data string is pipe-delimited and
    ''' read by position: 0 to 3 are connection details, 6 the device name, 7 the model, 8 the
    ''' stream, 9 the channel, 10 the end time, 11 a Boolean and 12 the recording type.
    ''' </summary>
    Private Sub CameraReachable(ByVal data As String)
        Try
            Dim DeviceName, IP, Port, UserName, Passcode, Stream, Channel, EndTime, ModelDevice, RecordingType As String
            Dim AEScheduler As Boolean
            IP = data.Split("|").GetValue(0)
            Port = data.Split("|").GetValue(1)
            UserName = data.Split("|").GetValue(2)
            Passcode = data.Split("|").GetValue(3)
            DeviceName = data.Split("|").GetValue(6)
            ModelDevice = data.Split("|").GetValue(7)
            Stream = data.Split("|").GetValue(8)
            Channel = data.Split("|").GetValue(9)
            EndTime = data.Split("|").GetValue(10)
            ' Boolean.Parse accepts only True or False text. Anything else throws, and the outer
            ' Catch logs it with field 3 masked.
            AEScheduler = Boolean.Parse(data.Split("|").GetValue(11))
            RecordingType = data.Split("|").GetValue(12)
            Dim useddns As Boolean = False
            Dim ddns As String = ""
            Try
                Dim currentTime As DateTime = DateTime.Now
                Dim info As System.Globalization.DateTimeFormatInfo = New System.Globalization.CultureInfo("en-US").DateTimeFormat
                ' Three queries are joined by '|', split below and tried in order. The first
                ' matches a holiday-table row for today with type 'Oth', the second one with type
                ' 'Hol', and the third matches schedules whose Days equals today's short English
                ' day name, such as "Mon". Each keeps only enabled Recording schedules of base
                ' Normal or Normal-Event whose end time is still later than now, for the device
                ' passed as the parameter.
                Dim Str As String = "select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d where h.dateT=#" & Now.Day & "/" & info.GetMonthName(Now.Month) & "/" & Now.Year & "# and s.Days='Holiday' and h.DayType='Oth' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True and d.DeviceName=?;" & "|select FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from hsday h,schedules s,deviceconfig d   where h.dateT=#" & Now.Day & "/" & info.GetMonthName(Now.Month) & "/" & Now.Year & "# and s.Days='Holiday' and h.DayType='Hol' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(now(), 'HH:mm') and s.DeviceId=d.DeviceId and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True and d.DeviceName=?;" & "|select distinct FORMAT(s.StartTime, 'HH:mm') as StartTime,FORMAT(s.EndTime, 'HH:mm') as EndTime,s.ActionRec,d.IP,d.Port,d.UserName,d.Passcode,s.Channel,s.Stream,d.DeviceName,d.DeviceModel,d.useddns,d.ddns from schedules s,deviceconfig d where s.Days='" & currentTime.ToString("ddd", info) & "' and FORMAT(s.EndTime, 'HH:mm')>FORMAT(Now(), 'HH:mm') and s.DeviceId=d.DeviceID and ActionRec='Recording' and Base in ('Normal','Normal-Event') and ScheduleEnabled=True and d.DeviceName=?;"
                Dim strdata() As String = Str.Split("|")
                Dim dtab As New DataTable()
                Dim count As Integer = 1
                ' State 0 is Closed. The shared connection is opened on first use and left open.
                If connectionObj.State = 0 Then
                    connectionObj.Open()
                End If
                ' The first query that returns any row starts recording and returns, so the later
                ' queries are not run.
                For i As Integer = 0 To 2
                    Dim dtaa As New OleDbDataAdapter(strdata(i), connectionObj)
                    ' OLE DB uses positional ? parameters, so the name here is only a label. One
                    ' parameter fills the single ? in each query.
                    dtaa.SelectCommand.Parameters.AddWithValue("@DeviceName", DeviceName)
                    dtab.Clear()
                    dtaa.Fill(dtab)
                    If dtab.Rows.Count <> 0 Then
                        If count = 1 Then
                            RecordFunction(IP, UserName, Passcode, Stream, Channel, EndTime, DeviceName, Port, ModelDevice, useddns, ddns, StartUpMain.longPathName, AEScheduler, RecordingType)
                            If i = 0 Or i = 1 Then
                                count = 2
                            End If
                            Return
                        End If
                    End If
                Next
                ' When no schedule matched, a Schedule request stops here, while any other type,
                ' such as Manual, records anyway.
                If RecordingType = "Schedule" Then
                    Return
                End If
                RecordFunction(IP, UserName, Passcode, Stream, Channel, EndTime, DeviceName, Port, ModelDevice, useddns, ddns, StartUpMain.longPathName, AEScheduler, RecordingType)
            Catch ex As Exception
                If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                    Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
                End If
                Thread.Sleep(200)
                StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                StartUpMain.UpdateInLogFile(ex.Message + " DeviceStatusCamera1")
            End Try
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            ' Field 3 of the data is replaced with **** before logging.
            StartUpMain.UpdateInLogFile(ex.Message + "==DeviceStatusCamera==" + MaskLogField(data, 3))
        End Try
    End Sub


    ''' <summary>
    ''' Hands the request to a new thread, which marshals it back onto the form's thread. The caller
    ''' returns without waiting for the change.
    ''' </summary>
    Public Sub subRequestForRecordingServerStartStop(ByVal StartStop As Boolean)
        Dim startRecording As New Thread(AddressOf subRequestForRecordingServerStartStop1)
        startRecording.Start(StartStop)
    End Sub

    Public Sub subRequestForRecordingServerStartStop1(ByVal StartStop As Boolean)
        Try
            Me.Invoke(New DelegatesubRequestForRecordingServerStartStop(AddressOf subRequestForRecordingServerStartStop2), StartStop)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on the form's thread after a 500 ms pause, which blocks tray and control events for
    ''' that time. True puts the server in the running state and evaluates schedules again. False
    ''' switches the tag, menus and icon to stopped and logs a licence expiry, and this branch
    ''' leaves sessions already recording in place.
    ''' </summary>
    Public Sub subRequestForRecordingServerStartStop2(ByVal StartStop As Boolean)
        Try
            Thread.Sleep(500)
            If StartStop = True Then

                If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                    Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
                End If
                StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                StartUpMain.UpdateInLogFile("Recording server started.")

                GC.Collect()
                Try
                    Me.Tag = "Start"

                Catch ex As Exception

                End Try
                GC.Collect()
                ' Deleting the marker shows the server as running, matching what the Start menu
                ' does.
                If System.IO.File.Exists(Application.StartupPath + "\xz.ef") Then
                    System.IO.File.Delete(Application.StartupPath + "\xz.ef")
                End If


                StartUpMain.GetPrioritizedScheduledData()
                StartToolStripMenuItem.Enabled = False
                StopToolStripMenuItem.Enabled = True
                Me.Icon = Icon.FromHandle(CType(ImageList1.Images(0), Bitmap).GetHicon)
                Me.NotifyIcon1.Icon = Me.Icon
                check = 1S

            Else

                If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                    Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
                End If
                StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                StartUpMain.UpdateInLogFile("Recording server stop, because of license expired.")


                GC.Collect()
                Try
                    Me.Tag = "Stop"

                Catch ex As Exception

                End Try
                GC.Collect()

                StartToolStripMenuItem.Enabled = True
                StopToolStripMenuItem.Enabled = False

                Me.Icon = Icon.FromHandle(CType(ImageList1.Images(1), Bitmap).GetHicon)
                Me.NotifyIcon1.Icon = Me.Icon
                check = 1S
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Packs the request into one pipe-joined string and runs StartRecord1 on a new thread with it,
    ''' so the caller does not wait for recording to start. The recording type in the string is
    ''' always "Manual".
    ''' </summary>
    Public Sub StartRecord(ByVal DeviceName As String, ByVal DeviceType As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal PassCode As String, ByVal ModelName As String, ByVal Stream As Long, ByVal RecordingType As String, ByVal StartStopStatus As Boolean, ByVal Channel As String)
        Try
            Dim startRecording As New Thread(AddressOf StartRecord1)
            startRecording.Start(DeviceName & "| " & DeviceType & "|" & IP & "|" & Port & "|" & UserName & "|" & PassCode & "|" & ModelName & "|" & Stream & "|Manual|" & StartStopStatus & "|" & Channel)
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "=" + DeviceName + "==StartRecord")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the packed string by position and clears a manual-reconnect block. It then starts
    ''' recording when field 9 parses as True and stops it otherwise. Any other text makes
    ''' Boolean.Parse throw, and that is logged with field 5 masked.
    ''' </summary>
    Public Sub StartRecord1(ByVal Info As String)
        Try

            Dim IP As String = Info.Split("|").GetValue(0)
            Dim UserName As String = Info.Split("|").GetValue(1)
            Dim Passcode As String = Info.Split("|").GetValue(2)
            Dim Channel As String = Info.Split("|").GetValue(3)
            Dim sEndTime As String = Info.Split("|").GetValue(4)
            Dim Port As String = Info.Split("|").GetValue(5)
            Dim sModelNo As String = Info.Split("|").GetValue(6)
            Dim stream As Long = Info.Split("|").GetValue(7)
            Dim sPath As String = Info.Split("|").GetValue(8)
            Dim aescheduler As Boolean = Boolean.Parse(Info.Split("|").GetValue(9))
            Dim Devicename As String = Info.Split("|").GetValue(10)
            ' DisconnectRecCollectionForManual holds keys that block automatic reconnection for
            ' manual recordings; subReconnectObject sets them. An explicit start lifts the block.
            If Common.DisconnectRecCollectionForManual.Contains(IP + "|" + Devicename) Then
                Common.DisconnectRecCollectionForManual.Remove(IP + "|" + Devicename)
            End If
            If aescheduler = True Then
                RecordFunction(Passcode, sEndTime, Port, stream, Devicename, "", IP, Channel, sModelNo, "", "", "", False, sPath)
            Else
                StopRecord(IP, , , Devicename)
            End If
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "=" + MaskLogField(Info, 5) + "==StartRecord1")
        End Try

    End Sub

    ''' <summary>
    ''' Forwards to RecordFunctionFromDelegate on the form's thread, where the ActiveX control
    ''' creates the capture handler. Invoke is synchronous, so the start log line is written only
    ''' after that call returns.
    ''' </summary>
    Public Sub RecordFunction(ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal Devicename As String, ByVal Port As String, ByVal sModelNo As String, ByVal useDDNS As String, ByVal ddns As String, ByVal sPath As String, Optional ByVal FromScheduler As Boolean = False, Optional ByVal RecordingType As String = "")
        Try
            Me.Invoke(New DelegateRecordFunction(AddressOf RecordFunctionFromDelegate), IP, UserName, Passcode, stream, Channel, sEndTime, Devicename, Port, sModelNo, useDDNS, ddns, sPath, FromScheduler, RecordingType)
            If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile("Recording started for Device Name : " + Devicename)

        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==RecordFunction")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, which owns the ActiveX control. It opens one capture session for the
    ''' device channel and registers it; a channel that is already recording is left as it is.
    ''' Frames then arrive through CaptureFrames.
    ''' </summary>
    Public Sub RecordFunctionFromDelegate(ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal Devicename As String, ByVal Port As String, ByVal sModelNo As String, ByVal useDDNS As String, ByVal ddns As String, ByVal sPath As String, ByVal FromScheduler As Boolean, ByVal RecordingType As String)
        Try
            ' Allows one session per device channel, so a second request for a recording key
            ' returns at once. A second Add with the same key would also throw in the Collection.
            If Common.RecCollectionDevice.Contains(Devicename + "|" + Channel) Then
                Exit Sub
            End If
            Dim RecordObject As New RecordingEngineFormat
            RecordObject.SessionID = getSessionID()
            RecordObject.DeviceName = Devicename
            RecordObject.DeviceModel = sModelNo
            RecordObject.IP = IP
            RecordObject.Port = Port
            RecordObject.UserName = UserName
            RecordObject.Password = Passcode
            ' Manual requests come without a path and record to the enabled storage path.
            RecordObject.RecordingPath = IIf(Trim(sPath) = "", StartUpMain.longPathName, sPath)
            RecordObject.EndTime = sEndTime
            RecordObject.Stream = stream
            RecordObject.Channel = Channel
            RecordObject.RecordingType = RecordingType
            ' Returns Nothing when the device is missing from DeviceConfig. Such a session fails
            ' the "IP Camera" test, so it is handled like a non-IP-camera device with a CH_
            ' folder.
            RecordObject.DeviceType = FindDeviceType(Devicename)
            RecordObject.FPS = New FrameRate
            ' The starting name comes from the PC clock. Non-IP-camera sessions replace it with
            ' the first frame's time in CaptureFrames.
            RecordObject.FileName = Format(Now, "yyyyMMddHHmmss")
            RecordObject.isFirstFramCapture = False
            ' Creates the whole folder chain the frame writer appends into. Channel "2" on a
            ' non-IP camera gives ...\RecordingType\CH_3\Recordings, while IP cameras skip the CH_
            ' level.
            Directory.CreateDirectory(RecordObject.RecordingPath + "\Record\Recordings\" + Devicename + "\" + RecordingType & IIf(RecordObject.DeviceType = "IP Camera", "", "\CH_" & Channel + 1) & "\Recordings")

            ' A new file every 15 minutes, and one check after two minutes that frames came.
            RecordObject.TimerClassObject = New RecordingTimer
            AddHandler RecordObject.TimerClassObject.CreateNewFile, AddressOf CreateNewRecordFile
            AddHandler RecordObject.TimerClassObject.CheckRecordingStatus, AddressOf CheckRecordingStatus2
            RecordObject.TimerClassObject.InitializeNewFileCreator(15, RecordObject.SessionID, True, Devicename)

            ' Registered before the capture starts, because the first frame looks the session up.
            Common.RecCollection.Add(RecordObject, RecordObject.SessionID)
            Common.RecCollectionDevice.Add(RecordObject.SessionID, Devicename + "|" + Channel)
            ' Starts the capture on the control. The handle is 0 when the start fails.
            RecordObject.RecordingHandleID = AxLightWeightOcx1.CreateCaptureFrameHandler(IP, Port, RecordObject.SessionID, Channel, stream, UserName, Passcode)
            ' CheckRecordingStatus2 later stops sessions left with RecordingActive False and
            ' evaluates their schedules again.
            RecordObject.RecordingActive = RecordObject.RecordingHandleID <> 0

            If connectionObj.State = 0 Then
                connectionObj.Open()
            End If
            ' Marks the device as recording in DeviceConfig. StopRecord and
            ' StopIPRecordingFromDelegate set it back to False.
            Dim cmd As OleDbCommand = New OleDbCommand("Update DeviceConfig set ActiveRecording=True where DeviceName=?", connectionObj)
            cmd.Parameters.AddWithValue("@DeviceName", Devicename)
            cmd.ExecuteNonQuery()

            ' The first recording switches the space timer on, unless low space has already
            ' cleared the flag.
            If enablerecordtimerflag = True Then
                tmrRecordingSpaceChecking.Enabled = True
            End If
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "=" + Devicename + "==RecordFunctionFromDelegate")
        End Try
    End Sub

    ''' <summary>
    ''' Returns DeviceType from the first DeviceConfig row for the name, or Nothing when there is no
    ''' row or the query fails.
    ''' </summary>
    Public Function FindDeviceType(ByVal DeviceName As String) As String
        Try
            Dim dtab As DataTable = New DataTable()
            Dim dta As New OleDbDataAdapter()
            If connectionObj.State = 0 Then
                connectionObj.Open()
            End If
            Try
                dta = New OleDbDataAdapter("Select * from DeviceConfig where DeviceName=?", connectionObj)
                dta.SelectCommand.Parameters.AddWithValue("@DeviceName", DeviceName)
                dta.Fill(dtab)
                If dtab.Rows.Count <> 0 Then
                    Return dtab.Rows(0)("DeviceType")
                Else
                    Return Nothing
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a 32-character ID from Path.GetRandomFileName, which gives 11 characters once the dot
    ''' is removed. The length grows 11, 22, 33, the loop stops once it passes 32, and the first 32
    ''' characters are kept.
    ''' </summary>
    Public Function getSessionID() As String

        Dim sessionID As String = ""

        Do While sessionID.Length <= 32
            sessionID = sessionID & Replace(Path.GetRandomFileName(), ".", "")
        Loop

        Return Mid(sessionID, 1, 32)

    End Function

    ''' <summary>
    ''' Timer callback that confirms a session really started. If RecordingActive is still False,
    ''' the session is stopped on the form's thread and the device's schedule is evaluated again, so
    ''' recording can be tried anew. An unknown session ID does nothing.
    ''' </summary>
    Public Sub CheckRecordingStatus2(ByVal SessionID As String, ByVal DeviceName As String)
        Try
            If Common.RecCollection.Contains(SessionID) Then
                If CType(Common.RecCollection(SessionID), RecordingEngineFormat).RecordingActive = False Then
                    If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                        Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
                    End If
                    StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                    StartUpMain.UpdateInLogFile("Recording started for : " + DeviceName)
                    ' The stop runs on the form's thread because it releases the control handle.
                    ' The empty ConnectionLost argument means no loss notice is sent.
                    Me.Invoke(New DelegateStopRecording(AddressOf StopRecord), DeviceName, "", SessionID, CType(Common.RecCollection(SessionID), RecordingEngineFormat).Channel)
                    StartUpMain.GetPrioritizedScheduledData(DeviceName)
                End If
            End If
        Catch ex As Exception

            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(100)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==ActiveRecordingCheck")
        End Try
    End Sub


    ''' <summary>
    ''' Timer callback that rolls the session over to a new file. Non-IP-camera sessions only clear
    ''' isFirstFramCapture, so the next frame names the file from its own time. IP-camera sessions
    ''' take a new name from the PC clock now. Either way, the next frame appends to a new .evf
    ''' file.
    ''' </summary>
    Public Sub CreateNewRecordFile(ByVal SessionID As String)
        Try
            Dim RecordFile As String = CType(Common.RecCollection(SessionID), RecordingEngineFormat).FileName
            If Not CType(Common.RecCollection(SessionID), RecordingEngineFormat).DeviceType = "IP Camera" Then
                CType(Common.RecCollection(SessionID), RecordingEngineFormat).isFirstFramCapture = False
            Else : CType(Common.RecCollection(SessionID), RecordingEngineFormat).FileName = Format(Now, "yyyyMMddHHmmss")
            End If
        Catch ex As Exception

            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==CreateNewRecordFile")
        End Try
    End Sub

    ''' <summary>
    ''' Manual start. A False licence check cancels it, but an exception thrown by that check is
    ''' swallowed and the start goes on.
    ''' </summary>
    Private Sub StartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartToolStripMenuItem.Click
        Try
            If Not StartUpMain.License() Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
            Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
        End If
        StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
        StartUpMain.UpdateInLogFile("Recording server started.")


        GC.Collect()
        Try
            If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile("Recording server manually started.")

            Me.Tag = "Start"
            Dim ServerIP_PortName As String = "ipc://IPChannelName/ZenvalinRemoteObj"
            SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerIP_PortName), SharedInterfaces.ICommunicationService)
            SharedObj.RunStatus("Start", "RecordingServer")

        Catch ex As Exception

        End Try
        GC.Collect()
        If System.IO.File.Exists(Application.StartupPath + "\xz.ef") Then
            System.IO.File.Delete(Application.StartupPath + "\xz.ef")
        End If


        StartUpMain.GetPrioritizedScheduledData()
        StartToolStripMenuItem.Enabled = False
        StopToolStripMenuItem.Enabled = True

        Me.Icon = Icon.FromHandle(CType(ImageList1.Images(0), Bitmap).GetHicon)
        Me.NotifyIcon1.Icon = Me.Icon
        check = 1S

    End Sub

    ''' <summary>
    ''' Exits after confirmation: it stops every session, leaves the marker file, reports "Exit",
    ''' unregisters the IPC channel, removes the tray icon and ends the process. Answering No
    ''' returns before anything changes.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Try
            If MsgBox(StartUpMain.CheckCollection("Are you sure you want to exit recording server?"), MsgBoxStyle.YesNo + MsgBoxStyle.Information, StartUpMain.CheckCollection("Recording Server")) = MsgBoxResult.No Then
                Exit Sub
            End If
            If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile("Recording server manually shutdown.")

            Try
                For i As Integer = 0 To Application.OpenForms.Count - 1
                    If Application.OpenForms.Item(i).Name = "NotifyIcon" Then
                        Dim childForm As NotifyIcon = Application.OpenForms.Item("NotifyIcon")
                        childForm.StopRecord()

                    End If
                Next
            Catch ex As Exception
            End Try
            File.Create(Application.StartupPath + "\xz.ef").Close()

            Try
                Dim ServerIP_PortName As String = "ipc://IPChannelName/ZenvalinRemoteObj"
                SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerIP_PortName), SharedInterfaces.ICommunicationService)
                SharedObj.RunStatus("Exit", "RecordingServer")
            Catch ex As Exception

            End Try

            GC.Collect()
            Try
                ' The channel is unregistered only when its ChannelData is present.
                If Not ipcRecordingServer.ChannelData Is Nothing Then
                    ChannelServices.UnregisterChannel(ipcRecordingServer)
                End If
            Catch ex As Exception
                If Not ipcRecordingServer.ChannelData Is Nothing Then
                End If
            End Try
        Catch ex As Exception

        End Try
        ' Clearing and disposing the tray icon before End removes it from the notification area at
        ' once.
        Me.NotifyIcon1.Icon = Nothing
        Me.NotifyIcon1.Dispose()
        End
    End Sub

    ''' <summary>
    ''' Handles each frame from the control. It copies the native buffer into a managed array,
    ''' appends it to the session's .evf file, rewrites the frame-rate file and sets the file times.
    ''' The session is looked up by e.sessionID in Common.RecCollection, so it must be registered
    ''' before frames arrive.
    ''' </summary>
    Public Sub CaptureFrames(ByVal sender As Object, ByVal e As AxLightWeightOcxLib._DLightWeightOcxEvents_CaptureFrameEvent)
        Try
            Dim frameData As IntPtr = e.frameBuffer
            Dim managedArray(e.frameSize - 1) As Byte

            ' frameTime is a count of seconds added to the fixed base date in the code. For
            ' example, a frameTime of 90 gives the base plus 1 minute 30 seconds.
            Dim FrameTime As Date = Microsoft.VisualBasic.DateAdd(Microsoft.VisualBasic.DateInterval.Second, e.frameTime, CDate("01/Jan/1970"))
            ' Only non-IP-camera sessions take their file names and times from frames. IP-camera
            ' names come from the PC clock.
            If Not CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceType = "IP Camera" Then
                ' On the first frame of a file, the file is named from the frame time in
                ' yyyyMMddHHmmss form, and that time becomes both the created and the modified
                ' time. Later frames only move the modified time.
                If CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).isFirstFramCapture = False Then
                    CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileName = Format(FrameTime, "yyyyMMddHHmmss")
                    CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileCreatedTime = FrameTime
                    CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileModifiedTime = FrameTime
                Else
                    CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileName = CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileName
                    CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileModifiedTime = FrameTime
                End If
            Else
            End If


            ' Marshal.Copy reads e.frameSize bytes from the native buffer into the managed array,
            ' which was sized to the same count above.
            Marshal.Copy(frameData, managedArray, 0, e.frameSize)
            ' FileMode.Append creates the file on the first frame and adds to it afterwards. Each
            ' frame therefore follows the previous one in the same file until FileName changes.
            Using FS As New FileStream(CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).RecordingPath + "\Record\Recordings\" + CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceName + "\" + CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).RecordingType & IIf(CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceType = "IP Camera", "", "\CH_" & CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).Channel + 1) & "\Recordings\" & CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileName & ".evf", FileMode.Append)
                CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FPS.j(e.timeStamp)
                FS.Write(managedArray, 0, e.frameSize)
                FS.Close()
                FS.Dispose()
            End Using
            ' This is the frame-rate file beside the recording. It uses the same name with no
            ' extension. FileMode.Create rewrites it on every frame, so it always holds the latest
            ' rate as ASCII text.
            Using F As New FileStream(CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).RecordingPath + "\Record\Recordings\" + CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceName + "\" + CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).RecordingType & IIf(CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceType = "IP Camera", "", "\CH_" & CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).Channel + 1) & "\Recordings\" & CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileName, FileMode.Create)

                Dim fps As Byte() = System.Text.Encoding.ASCII.GetBytes(CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FPS.fps.ToString())
                F.Write(fps, 0, fps.Length)
                F.Close()
                F.Dispose()
                fps = Nothing
            End Using

            managedArray = Nothing
            frameData = Nothing
            ' After the write, the first frame's file gets its creation time set and the flag
            ' flips to True. Later frames set the last-write time, so both file times follow the
            ' frame clock.
            If Not CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceType = "IP Camera" Then
                If CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).isFirstFramCapture = False Then
                    CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).isFirstFramCapture = True
                    File.SetCreationTime((CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).RecordingPath + "\Record\Recordings\" + CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceName + "\" + CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).RecordingType & IIf(CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceType = "IP Camera", "", "\CH_" & CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).Channel + 1) & "\Recordings\" & CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileName & ".evf"), CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileCreatedTime)
                Else
                    File.SetLastWriteTime((CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).RecordingPath + "\Record\Recordings\" + CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceName + "\" + CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).RecordingType & IIf(CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).DeviceType = "IP Camera", "", "\CH_" & CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).Channel + 1) & "\Recordings\" & CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileName & ".evf"), CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).FileModifiedTime)
                End If
            End If
        Catch ex As Exception
            ' On any failure the flag is set True, so the following frames keep the current file
            ' name instead of starting a new one.
            CType(Common.RecCollection(e.sessionID), RecordingEngineFormat).isFirstFramCapture = True
        End Try
    End Sub


    ''' <summary>
    ''' Overload without parameters that stops every session.
    ''' </summary>
    Public Sub StopRecord()
        StopIPRecordingFromDelegate()
    End Sub

    ''' <summary>
    ''' Walks Common.RecCollection by position, starting at 1 as a VB Collection does. For each
    ''' session it disposes the file timer, releases the control handle, logs the stop and marks the
    ''' device as not recording in DeviceConfig. Both collections are cleared only after the loop,
    ''' since clearing earlier would lose the handles. No IPC notice is sent.
    ''' </summary>
    Public Sub StopIPRecordingFromDelegate()
        Try
            For i As Integer = 1 To Common.RecCollection.Count
                CType(Common.RecCollection(i), RecordingEngineFormat).TimerClassObject.DisposeRecordTimer()
                For fi As Integer = 0 To Application.OpenForms.Count - 1
                    If Application.OpenForms.Item(fi).Name = "NotifyIcon" Then
                        Dim childForm As NotifyIcon = Application.OpenForms.Item("NotifyIcon")
                        childForm.AxLightWeightOcx1.ReleaseCaptureFrameHandler(CType(Common.RecCollection(i), RecordingEngineFormat).RecordingHandleID)
                        If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                            Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
                        End If
                        StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                        StartUpMain.UpdateInLogFile("Recording stopped for Device Name : " + CType(Common.RecCollection(i), RecordingEngineFormat).DeviceName)
                    End If
                Next
                Try
                    If connectionObj.State = 0 Then
                        connectionObj.Open()
                    End If
                    Dim cmdUpdate As String = "Update DeviceConfig set ActiveRecording=False where DeviceName=?"
                    Dim cmd As OleDbCommand = New OleDbCommand(cmdUpdate, connectionObj)
                    cmd.Parameters.AddWithValue("@DeviceName", CType(Common.RecCollection(i), RecordingEngineFormat).DeviceName)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next
            Common.RecCollection.Clear()
            Common.RecCollectionDevice.Clear()
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==StopIPRecording1")
        End Try
    End Sub

    ''' <summary>
    ''' Stops one device channel, identified by the key "DeviceName|Channel"; with Channel omitted
    ''' the key is "DeviceName|". An unknown key does nothing. The steps run in order: dispose the
    ''' timer, release the handle, log, read RecordingType, remove the session from both
    ''' collections, update DeviceConfig, then report the loss if asked.
    ''' </summary>
    Public Sub StopRecord(ByVal DeviceName As String, Optional ByVal ConnectionLost As String = "", Optional ByVal SessionID As String = "", Optional ByVal Channel As String = "")
        Try
            If Common.RecCollectionDevice.Contains(DeviceName + "|" + Channel) Then
                Try
                    ' Timer disposal is guarded on its own, so a failure there still lets the
                    ' handle be released.
                    CType(Common.RecCollection(Common.RecCollectionDevice(DeviceName + "|" + Channel)), RecordingEngineFormat).TimerClassObject.DisposeRecordTimer()
                Catch ex As Exception
                End Try
                For i As Integer = 0 To Application.OpenForms.Count - 1
                    If Application.OpenForms.Item(i).Name = "NotifyIcon" Then

                        Dim childForm As NotifyIcon = Application.OpenForms.Item(i)
                        childForm.AxLightWeightOcx1.ReleaseCaptureFrameHandler(CType(Common.RecCollection(Common.RecCollectionDevice(DeviceName + "|" + Channel)), RecordingEngineFormat).RecordingHandleID)
                        If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                            Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
                        End If
                        StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                        StartUpMain.UpdateInLogFile("Recording stopped for Device Name : " + DeviceName)
                        Try
                            Dim ServerIP_PortName As String = "ipc://IPChannelName/ZenvalinRemoteObj"
                            SharedObj = CType(Activator.GetObject(GetType(SharedInterfaces.ICommunicationService), ServerIP_PortName), SharedInterfaces.ICommunicationService)
                            ' RecordingType is read before the removal below, because after it the
                            ' key no longer resolves to a session.
                            Dim RecordingType As String = (CType(Common.RecCollection(Common.RecCollectionDevice(DeviceName + "|" + Channel)), RecordingEngineFormat).RecordingType)
                            Try
                                ' RecCollection is removed from first, because its key is looked
                                ' up through RecCollectionDevice, which is removed from next.
                                If Common.RecCollection.Contains(Common.RecCollectionDevice(DeviceName + "|" + Channel)) Then
                                    Common.RecCollection.Remove(Common.RecCollectionDevice(DeviceName + "|" + Channel))
                                End If

                                If Common.RecCollectionDevice.Contains(DeviceName + "|" + Channel) Then
                                    Common.RecCollectionDevice.Remove(DeviceName + "|" + Channel)
                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                If connectionObj.State = 0 Then
                                    connectionObj.Open()
                                End If
                                Dim cmdUpdate As String = "Update DeviceConfig set ActiveRecording=False where DeviceName=?"
                                Dim cmd As OleDbCommand = New OleDbCommand(cmdUpdate, connectionObj)
                                cmd.Parameters.AddWithValue("@DeviceName", DeviceName)
                                cmd.ExecuteNonQuery()
                            Catch ex As Exception

                            End Try

                            ' Only a connection loss is reported, with the type suffixed, so
                            ' "Schedule" becomes "Schedule|ConnectionLost". Ordinary stops send
                            ' nothing.
                            If ConnectionLost = "ConnectionLost" Then
                                SharedObj.ReceiveRecordingStatusWithRecordingType(DeviceName, RecordingType + "|" + ConnectionLost, False, Channel)
                            Else
                            End If

                        Catch ex As Exception
                        End Try
                    End If
                Next
            End If
1000:
        Catch ex As Exception

            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==StopIPRecording2" + DeviceName)
        End Try
    End Sub

    ''' <summary>
    ''' Handles connection-loss events from the control. A stateCode of 1 is ignored. Any other code
    ''' stops the affected session or sessions and starts a reconnect timer for each. Events for a
    ''' session no longer in RecCollection do nothing.
    ''' </summary>
    Public Sub AxLightWeightOcx1_OnConnectionLoss1(ByVal sender As Object, ByVal e As AxLightWeightOcxLib._DLightWeightOcxEvents_OnConnectionLossEvent)
        Dim sessionID As String = e.sessionID
        Dim stateCode As Short = CType(e.stateCode, Short)

        If stateCode = 1 Then
        Else

            Try
                If Common.RecCollection.Contains(sessionID) Then
                    ' The connection details are copied out first, because StopRecord removes the
                    ' session from the collections.
                    Dim DeviceName As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).DeviceName
                    Dim ip As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).IP
                    Dim port As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).Port
                    Dim username As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).UserName
                    Dim password As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).Password
                    Dim DeviceModel As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).DeviceModel
                    Dim Stream As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).Stream
                    Dim Channel As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).Channel
                    Dim EndTime As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).EndTime
                    Dim RecordingType As String = CType(Common.RecCollection(sessionID), RecordingEngineFormat).RecordingType
                    Try
                        ' For models mapped to "lwIP", the loss is recorded in
                        ' DisconnectedDeviceInfo, with SessionID stored as "DeviceName|sessionID".
                        ' A failure here is ignored, and reconnection still follows.
                        If StartUpMain.DeviceColl2.Item(DeviceModel) = "lwIP" Then
                            Dim cmd As OleDbCommand = New OleDbCommand("Insert into DisconnectedDeviceInfo(DeviceName,[StartTime],IP,Port,UserName,[Password],RecordingType,SessionID) Values (?,?,?,?,?,?,?,?)", connectionObj)
                            cmd.Parameters.AddWithValue("@DeviceName", DeviceName)
                            cmd.Parameters.Add("@StartTime", OleDbType.Date).Value = Now
                            cmd.Parameters.AddWithValue("@IP", ip)
                            cmd.Parameters.AddWithValue("@Port", port)
                            cmd.Parameters.AddWithValue("@UserName", username)
                            cmd.Parameters.AddWithValue("@Password", password)
                            cmd.Parameters.AddWithValue("@RecordingType", RecordingType)
                            cmd.Parameters.AddWithValue("@SessionID", DeviceName & "|" & sessionID)
                            cmd.ExecuteNonQuery()
                        End If
                    Catch ex As Exception
                    End Try

                    Thread.Sleep(500)
                    If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                        Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
                    End If
                    StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                    StartUpMain.UpdateInLogFile("Connection lost for Device Name : " + DeviceName)
                    ' Models mapped to "lw" lose every channel at once. Each recording channel
                    ' from 0 to DeviceMaxChannels-1 is stopped, and its stream, end time, type and
                    ' session ID are captured before the stop so its reconnect timer can use them.
                    If StartUpMain.DeviceColl2.Item(DeviceModel) = "lw" Then
                        For i As Integer = 0 To StartUpMain.DeviceMaxChannels(DeviceModel) - 1
                            If Common.RecCollectionDevice.Contains(DeviceName + "|" + CStr(i)) Then
                                Thread.Sleep(200)
                                Dim sessionIDmanual As String = CType(Common.RecCollection((Common.RecCollectionDevice(DeviceName + "|" + CStr(i)))), RecordingEngineFormat).SessionID
                                Dim RecordingTypemanual As String = CType(Common.RecCollection((Common.RecCollectionDevice(DeviceName + "|" + CStr(i)))), RecordingEngineFormat).RecordingType
                                Dim Streammanual As String = CType(Common.RecCollection((Common.RecCollectionDevice(DeviceName + "|" + CStr(i)))), RecordingEngineFormat).Stream
                                Dim EndTimemanual As String = CType(Common.RecCollection((Common.RecCollectionDevice(DeviceName + "|" + CStr(i)))), RecordingEngineFormat).EndTime
                                StopRecord(DeviceName, "ConnectionLost", CType(Common.RecCollection((Common.RecCollectionDevice(DeviceName + "|" + CStr(i)))), RecordingEngineFormat).SessionID, CStr(i))

                                ' Each recording channel gets its own TimerClass, and the
                                ' reconnectTimer field ends up holding the last one.
                                reconnectTimer = New TimerClass()
                                AddHandler reconnectTimer.ReconnectNowLWIP, AddressOf ReconnectLWIP
                                reconnectTimer.ReconnectInitLWIP(DeviceName, ip, port, username, password, DeviceModel, Streammanual, CStr(i), EndTimemanual, False, RecordingTypemanual, sessionIDmanual)
                                ' Only the first timer registered for a key is stored. That
                                ' collection key is what subReconnectObject and DeviceNotReachable
                                ' use to find the timer and cancel it.
                                If Not Common.DisconnectRecCollectionDevice.Contains(DeviceName + "|" + CStr(i)) Then
                                    Common.DisconnectRecCollectionDevice.Add(reconnectTimer, DeviceName + "|" + CStr(i))
                                End If
                            End If
                        Next
                    Else
                        ' Other models stop only this session, and their timer is stored under the
                        ' key DeviceName|0.
                        StopRecord(DeviceName, "ConnectionLost", sessionID, Channel)
                        reconnectTimer = New TimerClass()
                        AddHandler reconnectTimer.ReconnectNowLWIP, AddressOf ReconnectLWIP
                        reconnectTimer.ReconnectInitLWIP(DeviceName, ip, port, username, password, DeviceModel, Stream, Channel, EndTime, False, RecordingType, sessionID)
                        If Not Common.DisconnectRecCollectionDevice.Contains(DeviceName + "|" + CStr(0)) Then
                            Common.DisconnectRecCollectionDevice.Add(reconnectTimer, DeviceName + "|" + CStr(0))
                        End If
                    End If
                End If

            Catch ex As Exception
                If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                    Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
                End If
                StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                StartUpMain.UpdateInLogFile(ex.Message + "==AxLightWeightocxOnconnectionLoss")
            End Try

        End If
100:
    End Sub

    ''' <summary>
    ''' Timer check of free space on the current storage path. If the path's drive is gone, another
    ''' StoragePath row on a present drive is made the only enabled one and checked instead. If free
    ''' space is at or below minspace plus 10 MB, a first pass looks for a row whose drive has more
    ''' free space and moves recording there. When none is found, a second pass deletes the oldest
    ''' recordings on the drive that holds the oldest file.
    ''' </summary>
    Private Sub Checkrecordingspace()
        GC.Collect()
        Try
            Dim dtab9 As DataTable = New DataTable
            Dim dtaa As OleDbDataAdapter
            Dim status As Integer = 0
            Dim ccCol As Collection = New Collection()
            Dim cDrive As String = Nothing
            ' Label 99 is where the method jumps back after switching drives; from there the row
            ' for cDrive is read again.
            cDrive = StartUpMain.longPathName
99:
            ' Looks up the current path, trimmed, as a parameter. dtab is cleared first because it
            ' is the shared field reused across checks.
            dtaa = New OleDbDataAdapter("select * from StoragePath where path=?", connectionObj)
            dtaa.SelectCommand.Parameters.AddWithValue("@path", Trim(cDrive))
            dtab.Clear()
            dtaa.Fill(dtab)
            ' CheckDrive returns "" when no present drive root appears in the path. Row 0 must
            ' exist, so an unknown path throws and the error is logged.
            If CheckDrive(dtab.Rows(0)("Path")) = "" Then
                tmrRecordingSpaceChecking.Enabled = False
                flagstart = 1
                Dim dtaa2 As OleDbDataAdapter = New OleDbDataAdapter("select * from StoragePath where path  NOT in(?)", connectionObj)
                dtaa2.SelectCommand.Parameters.AddWithValue("@path", dtab.Rows(0)("Path"))
                Dim g As Integer = 0
                Dim dtab2 As DataTable = New DataTable()
                dtab2.Clear()
                dtaa2.Fill(dtab2)
                For i As Integer = 0 To dtab2.Rows.Count - 1
                    ' The first other row whose drive is present becomes the only enabled row, and
                    ' the check restarts at label 99 with its path.
                    If Trim(CheckDrive(CType(dtab2.Rows(i)("Path"), String))).Length > 0 Then
                        ' The shared connection is closed and reopened before the updates, so it
                        ' is open whatever its earlier state was.
                        If Not connectionObj.State = 0 Then
                            connectionObj.Close()
                        End If
                        connectionObj.Open()
                        ' isEnabled is cleared on every row and then set on the chosen srno, so
                        ' only that row stays enabled.
                        Dim cmd As OleDbCommand = New OleDbCommand("update StoragePath set isEnabled=0 ", connectionObj)
                        cmd.ExecuteNonQuery()
                        Dim cmd1 As OleDbCommand = New OleDbCommand("update StoragePath set isEnabled=1 where srno=?", connectionObj)
                        cmd1.Parameters.AddWithValue("@srno", dtab2.Rows(i)("srno"))
                        cmd1.ExecuteNonQuery()
                        cDrive = dtab2.Rows(i)("Path")
                        tmrRecordingSpaceChecking.Enabled = True
                        GoTo 99
                    End If
                Next
                ' g is not changed in this method. So when no other row's drive is present, the
                ' method returns here with the space timer enabled again.
                If g = 0 Then
                    tmrRecordingSpaceChecking.Enabled = True
                    Return
                End If
            End If
            ' Free space is measured on the root of the path's drive.
            Dim s As DirectoryInfo = New DirectoryInfo(CType(dtab.Rows(0)("Path"), String))
            Dim drive As DriveInfo = New DriveInfo(s.Root.ToString)
            ' Free space in MB is the byte count divided by 1024 twice. For example, 5,368,709,120
            ' bytes gives 5120.
            Dim totalFreeSpace As Double = (drive.TotalFreeSpace / 1024) / 1024
            Dim singleFileSize As Double = 0
            Dim extraValue As Integer = 10
            ' Space counts as low when free MB is at or below minspace + 10. For example, a
            ' minspace of 2048 triggers at 2058 MB or less.
            If totalFreeSpace <= (dtab.Rows(0)("minspace") + extraValue) Then
                enablerecordtimerflag = False
                tmrRecordingSpaceChecking.Enabled = False
29:
                ' Reads all storage rows in srno order; both passes walk this list.
                Dim dta As OleDbDataAdapter = New OleDbDataAdapter("select * from StoragePath order by srno asc", connectionObj)
                dtab9.Clear()
                dta.Fill(dtab9)
                ' status is 0 on the first pass through label 29, which tries to switch drives.
                ' Only when no drive was found does it become 2, and then deletion runs.
                If status = 2 Then
                    Dim FileCollection As ArrayList = New ArrayList()
                    Dim file1(), file() As FileInfo
                    Dim i As Integer = 0
                    Dim ctr As Integer = 0
                    Dim freespace1 As Double
                    Dim d As DirectoryInfo
                    ' Collects every file under each storage path's Record folder. Each file gets
                    ' the key "yyyy/MM/dd HH:mm:ss|n", built from its last-write time and a
                    ' counter, and ccCol maps that key to the full path.
                    For u As Integer = 0 To dtab9.Rows.Count - 1
                        d = New DirectoryInfo(CStr(dtab9.Rows(u)("path")) & "\Record")
                        s = New DirectoryInfo(CStr(dtab9.Rows(u)("path")))
                        drive = New DriveInfo(s.Root.ToString)
                        freespace1 = drive.TotalFreeSpace / 1024 / 1024
                        If d.Exists Then
                            ' SearchOption.AllDirectories takes in the device and channel
                            ' subfolders.
                            file = d.GetFiles("*.*", SearchOption.AllDirectories)


                            For Each fi As FileInfo In file
                                If System.IO.File.Exists(fi.FullName.ToString) Then
                                    FileCollection.Add(fi.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss") & "|" & ctr)
                                    ccCol.Add(fi.FullName.ToString, fi.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss") + "|" + CType(ctr, String))
                                    ctr = ctr + 1

                                End If
                            Next
                        End If
                    Next
                    ' The array has Count+1 slots because VB array bounds are inclusive. The last
                    ' slot stays Nothing, which sorts first, so after sorting str(1) is the key of
                    ' the oldest file. The zero-padded date format makes text order match time
                    ' order. With no files there is no str(1), and the resulting exception is
                    ' logged.
                    Dim str(FileCollection.Count) As String
                    For Each j As String In FileCollection
                        str(i) = j
                        i = i + 1
                    Next
                    Array.Sort(str)
                    Dim dtaa1 As OleDbDataAdapter = New OleDbDataAdapter("Select * from StoragePath where path Like ?", connectionObj)
                    ' The first character of the oldest file's path, its drive letter, selects the
                    ' StoragePath row through Like "X%". That drive is the one cleared.
                    dtaa1.SelectCommand.Parameters.AddWithValue("@path", Trim(ccCol(str(1)).ToString().Substring(0, 1)) + "%")
                    Dim dtab1 As DataTable = New DataTable
                    dtab1.Clear()
                    dtaa1.Fill(dtab1)
                    Dim searchstring1, searchstring2 As DirectoryInfo
                    searchstring1 = New DirectoryInfo(CType(dtab1.Rows(0)("path"), String) + "\Record")
                    searchstring2 = New DirectoryInfo(CType(dtab1.Rows(0)("path"), String))
                    Dim drive1 As DriveInfo = New DriveInfo(searchstring2.Root.ToString)
                    If searchstring1.Exists Then
                        file1 = searchstring1.GetFiles("*.*", SearchOption.AllDirectories)
                    End If
                    Dim iLowCurrentFilesIndex As Integer = file.GetLowerBound(0)
                    Dim fileCreatedTime(iLowCurrentFilesIndex) As Date
                    Array.Sort(file1, New CompareFileInfo())
                    Dim dtaacheck As OleDbDataAdapter
                    Dim dtabcheck As DataTable = New DataTable
                    dtaacheck = New OleDbDataAdapter("select * from Overwritefiles", connectionObj)
                    dtabcheck.Clear()
                    dtaacheck.Fill(dtabcheck)
                    ' Files are deleted only when the single Overwritefiles row has Overwrite
                    ' True. Otherwise the timer is switched back on and the method returns with
                    ' space still low.
                    If dtabcheck.Rows(0)("Overwrite") = True Then
                        For Each fi As FileInfo In file1
                            ' Files with .jpg or .bmp extensions are kept. Each deleted file is
                            ' logged to DeleteFilesLogScheduler.txt in the application folder.
                            If Path.GetExtension(fi.FullName.ToString()) <> ".jpg" And Path.GetExtension(fi.FullName.ToString()) <> ".bmp" Then
                                Try
                                    If System.IO.File.Exists(fi.FullName.ToString()) Then
                                        Dim deletedsize As Double = fi.Length / 1024 / 1024
                                        IO.File.Delete(fi.FullName.ToString)
                                        singleFileSize += deletedsize
                                        System.IO.File.AppendAllText(Application.StartupPath + "/DeleteFilesLogScheduler.txt", Now & " : " & fi.FullName.ToString & vbNewLine)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            ' Deleting stops once the deleted files reach releasespace of the StoragePath
                            ' row of the drive being cleared. For example, with releasespace 1024 and files
                            ' of 300 MB each, it stops after the fourth file at 1200 MB. Skipped image files
                            ' and files that could not be deleted do not count.
                            If singleFileSize >= dtab1.Rows(0)("releasespace") Then
                                GoTo lab4
                            End If
                        Next
lab4:
                    Else
                        tmrRecordingSpaceChecking.Enabled = True
                        Return
                    End If
                    ' The cleared drive's row becomes the only enabled one, and dtab is refilled
                    ' with it for the next check.
                    If Not connectionObj.State = 0 Then
                        connectionObj.Close()
                    End If
                    connectionObj.Open()
                    Dim cmd As OleDbCommand = New OleDbCommand("update StoragePath set isEnabled=0", connectionObj)
                    cmd.ExecuteNonQuery()
                    Dim cmd1 As OleDbCommand = New OleDbCommand("update StoragePath set isEnabled=1 where srno=?", connectionObj)
                    cmd1.Parameters.AddWithValue("@srno", dtab1.Rows(0)("srno"))
                    cmd1.ExecuteNonQuery()
                    dta = New OleDbDataAdapter("select * from StoragePath where isEnabled=True", connectionObj)
                    dtab.Clear()
                    dta.Fill(dtab)
                    tmrRecordingSpaceChecking.Enabled = True
                Else
                    ' On the first pass, the first row in srno order whose drive has more than
                    ' minspace + 10 MB free is chosen. All sessions stop, that row becomes the
                    ' only enabled one and the global path moves to it. After one second,
                    ' schedules are evaluated again with True so recording resumes there.
                    For i As Integer = 0 To dtab9.Rows.Count - 1
                        Dim s1 As DirectoryInfo = New DirectoryInfo((CType(dtab9.Rows(i)("Path"), String)))
                        Dim drive1 As DriveInfo = New DriveInfo(s1.Root.ToString)
                        Dim totalFreeSpace1 As Double
                        totalFreeSpace1 = (drive1.TotalFreeSpace / 1024) / 1024
                        If totalFreeSpace1 > (dtab9.Rows(i)("minspace") + extraValue) Then
                            StopRecord()
                            If Not connectionObj.State = 0 Then
                                connectionObj.Close()
                            End If
                            connectionObj.Open()
                            Dim cmd As OleDbCommand = New OleDbCommand("update StoragePath set isEnabled=0 ", connectionObj)
                            cmd.ExecuteNonQuery()
                            Dim cmd1 As OleDbCommand = New OleDbCommand("update StoragePath set isEnabled=1 where srno=?", connectionObj)
                            cmd1.Parameters.AddWithValue("@srno", dtab9.Rows(i)("srno"))
                            cmd1.ExecuteNonQuery()
                            status = 1
                            Dim dta3 As OleDbDataAdapter = New OleDbDataAdapter("select * from StoragePath where isEnabled=True", connectionObj)
                            dtab.Clear()
                            dta3.Fill(dtab)
                            ' Row 0 of the newly enabled rows becomes the global path that new
                            ' sessions record to when no path is given.
                            StartUpMain.longPathName = dtab.Rows(0)("Path")
                            Thread.Sleep(1000)
                            StartUpMain.GetPrioritizedScheduledData(True)
                            tmrRecordingSpaceChecking.Enabled = True
                            GoTo lab2
                        End If
                    Next
lab2:
                End If
                If count > dtab9.Rows.Count - 1 Then
                    count = 0
                End If
                ' A status of 0 means no drive was found, so the method goes back to label 29 for
                ' the deletion pass. After a switch (1) or a deletion pass (2), it returns.
                If status = 0 Then
                    status = 2
                    GoTo 29
                Else
                    Return
                End If
            End If
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==Checkrecordingspace")
        End Try

    End Sub
    ''' <summary>
    ''' Returns rpath unchanged when any drive root name, such as "D:\", appears in it regardless of
    ''' case, and "" otherwise. For example, "d:\rec" is kept, while "\\server\share" gives "". The
    ''' test looks for the root name anywhere in the path, not only at its start.
    ''' </summary>
    Private Function CheckDrive(ByVal rpath As String) As String
        Dim tlist As New ArrayList()
        Dim tap As String = rpath
        Dim flagdrive As Integer = 0
        For i As Integer = 0 To My.Computer.FileSystem.Drives.Count - 1
            If tap.ToUpper().Contains(My.Computer.FileSystem.Drives(i).Name.ToUpper()) Then
                flagdrive = 1
                Exit For
            End If
        Next

        If flagdrive = 0 Then
            tap = ""
        End If
        Return tap
    End Function

    ''' <summary>
    ''' Hides one pipe-separated field for logs, so "a|b|c|pw|e" with index 3 becomes
    ''' "a|b|c|****|e". Nothing is returned as it is, and a string with no more than index fields,
    ''' such as "a|b|c" for index 3, comes back unchanged.
    ''' </summary>
    Private Function MaskLogField(ByVal value As String, ByVal index As Integer) As String
        If value Is Nothing Then Return value
        Dim parts() As String = value.Split("|"c)
        If parts.Length > index Then parts(index) = "****"
        Return String.Join("|", parts)
    End Function


    ''' <summary>
    ''' DoEvents lets pending window messages run before the check, which can take long while it
    ''' lists and deletes files.
    ''' </summary>
    Private Sub tmrRecordingSpaceChecking_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRecordingSpaceChecking.Tick
        Application.DoEvents()
        Checkrecordingspace()
    End Sub

    ''' <summary>
    ''' Blocks automatic manual reconnection for one device channel. It records the key in
    ''' DisconnectRecCollectionForManual, which DeviceNotReachable checks, and cancels any pending
    ''' reconnect timer by unhooking, disposing and removing it. The unhooking comes first, so a
    ''' late tick no longer reaches ReconnectLWIP.
    ''' </summary>
    Private Sub subReconnectObject(ByVal DeviceName As String, ByVal channel As String)
        Try
            If Not Common.DisconnectRecCollectionForManual.Contains(DeviceName + "|" + channel) Then
                Common.DisconnectRecCollectionForManual.Add(DeviceName + "|" + channel, DeviceName + "|" + channel)
            End If
            If Common.DisconnectRecCollectionDevice.Contains(DeviceName + "|" + channel) Then
                RemoveHandler (CType(Common.DisconnectRecCollectionDevice(DeviceName + "|" + channel), TimerClass)).ReconnectNowLWIP, AddressOf ReconnectLWIP
                CType(Common.DisconnectRecCollectionDevice(DeviceName + "|" + channel), TimerClass).DisposeLWIP()
                CType(Common.DisconnectRecCollectionDevice(DeviceName + "|" + channel), TimerClass).Dispose()
                Common.DisconnectRecCollectionDevice.Remove(DeviceName + "|" + channel)
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Connection Lost Check in"


    ''' <summary>
    ''' Marshals the unreachable report onto the form's thread, where StopRecord releases the
    ''' control handle.
    ''' </summary>
    Private Sub comm_DeviceNotReachable(ByVal Data As String) Handles comm.DeviceNotReachable
        Try
            Me.Invoke(New DelegateDeviceNotReachable(AddressOf DeviceNotReachable), Data)
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==comm.DevicenotReachable")
        End Try
    End Sub

    Public Delegate Sub DelegateDeviceNotReachable(ByVal Data As String)
    ''' <summary>
    ''' Handles a failed reachability check. The loop over open forms exits after its first pass, so
    ''' the body runs once. Data is read by position as in CameraReachable, with the session ID at
    ''' position 13.
    ''' </summary>
    Public Sub DeviceNotReachable(ByVal Data As String)
        Try
            Dim Channel, DeviceName, Stream, EndTime, ModelName, sIP, Port, UserName, Passcode, RecordingType, SessionID As String
            Dim AEScheduler As Boolean
            For Each actFrm As Form In Application.OpenForms
                DeviceName = Data.Split("|").GetValue(6).ToString
                sIP = Data.Split("|").GetValue(0).ToString
                Port = Data.Split("|").GetValue(1).ToString
                UserName = Data.Split("|").GetValue(2).ToString
                Passcode = Data.Split("|").GetValue(3).ToString
                ModelName = Data.Split("|").GetValue(7).ToString
                Stream = Data.Split("|").GetValue(8).ToString
                Channel = Data.Split("|").GetValue(9).ToString
                EndTime = Data.Split("|").GetValue(10).ToString
                AEScheduler = Boolean.Parse(Data.Split("|").GetValue(11).ToString)
                RecordingType = Data.Split("|").GetValue(12).ToString
                SessionID = CType(Data.Split("|").GetValue(13), String)

                If Not Directory.Exists(Application.StartupPath + "\Log\RecordingServer") Then
                    Directory.CreateDirectory(Application.StartupPath + "\Log\RecordingServer")
                End If
                StartUpMain.LogFileName = Application.StartupPath & "\Log\RecordingServer\RecordingServerLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
                StartUpMain.UpdateInLogFile("Device is disconnected Device Name : " + DeviceName)
                ' The session is stopped without the ConnectionLost flag, so no loss notice is
                ' sent here. Any older reconnect timer is cancelled before a new one may start.
                StopRecord(DeviceName, , SessionID, Channel)
                If Common.DisconnectRecCollectionDevice.Contains(DeviceName + "|" + Channel) Then
                    RemoveHandler (CType(Common.DisconnectRecCollectionDevice(DeviceName + "|" + Channel), TimerClass)).ReconnectNowLWIP, AddressOf ReconnectLWIP
                    CType(Common.DisconnectRecCollectionDevice(DeviceName + "|" + Channel), TimerClass).DisposeLWIP()
                    CType(Common.DisconnectRecCollectionDevice(DeviceName + "|" + Channel), TimerClass).Dispose()
                    Common.DisconnectRecCollectionDevice.Remove(DeviceName + "|" + Channel)
                End If

                ' Manual recordings retry only while no block exists for the key, and their new
                ' timer is stored so it can be cancelled later. Schedule recordings always retry,
                ' but their timer is kept only in the reconnectTimer field. Recordings of other
                ' types are stopped without a retry.
                If Not Common.DisconnectRecCollectionForManual.Contains(DeviceName + "|" + Channel) And RecordingType = "Manual" Then
                    reconnectTimer = New TimerClass()
                    AddHandler reconnectTimer.ReconnectNowLWIP, AddressOf ReconnectLWIP
                    reconnectTimer.ReconnectInitLWIP(DeviceName, sIP, Port, UserName, Passcode, ModelName, Stream, Channel, EndTime, AEScheduler, RecordingType, SessionID)
                    If Not Common.DisconnectRecCollectionDevice.Contains(DeviceName + "|" + Channel) Then
                        Common.DisconnectRecCollectionDevice.Add(reconnectTimer, DeviceName + "|" + Channel)
                    End If
                ElseIf RecordingType = "Schedule" Then
                    reconnectTimer = New TimerClass()
                    AddHandler reconnectTimer.ReconnectNowLWIP, AddressOf ReconnectLWIP
                    reconnectTimer.ReconnectInitLWIP(DeviceName, sIP, Port, UserName, Passcode, ModelName, Stream, Channel, EndTime, AEScheduler, RecordingType, SessionID)
                End If
                Exit For
            Next
        Catch ex As Exception
            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==DeviceNotRechable" + MaskLogField(Data, 3))
        End Try
    End Sub

    ''' <summary>
    ''' Timer callback that asks comm to check the device again. The two numeric flags are 0 and 1
    ''' for models whose DeviceTypeOnLWIP is "PSIA", and 1 and 0 otherwise. The model, stream,
    ''' channel and end time travel together as one pipe-joined string.
    ''' </summary>
    Private Sub ReconnectLWIP(ByVal DeviceName As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal DeviceModel As String, ByVal Stream As String, ByVal Channel As String, ByVal EndTime As String, ByVal AEScheduler As Boolean, ByVal RecordingType As String, ByVal SessionID As String)
        Try
            comm.thrdGetDeviceStatus(IP, Port, UserName, Password, If(StartUpMain.DeviceTypeOnLWIP(DeviceModel) = "PSIA", 0, 1), If(StartUpMain.DeviceTypeOnLWIP(DeviceModel) = "PSIA", 1, 0), DeviceName, DeviceModel & "|" & Stream & "|" & Channel & "|" & EndTime, AEScheduler, RecordingType, SessionID)
        Catch ex As Exception

            If Not Directory.Exists(Application.StartupPath + "\ErrorLog") Then
                Directory.CreateDirectory(Application.StartupPath + "\ErrorLog")
            End If
            Thread.Sleep(200)
            StartUpMain.LogFileName = Application.StartupPath & "\ErrorLog\ScheduleLog_" & Format(Today.Date, "yyyyMMdd") & ".log"
            StartUpMain.UpdateInLogFile(ex.Message + "==ReconnectLWIP")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the log viewer modally, so the tray menu waits until it closes.
    ''' </summary>
    Private Sub LogToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogToolStripMenuItem1.Click
        ViewLog.ShowDialog()
    End Sub

#End Region

    ''' <summary>
    ''' These delegates are used with Me.Invoke to run reachability, recording, stopping and
    ''' start/stop work on the form's thread.
    ''' </summary>
    Public Delegate Sub DelegateDeviceReachable(ByVal data As String)
    ''' <summary>
    ''' Matches RecordFunctionFromDelegate, with its optional arguments made required.
    ''' </summary>
    Public Delegate Sub DelegateRecordFunction(ByVal IP As String, ByVal UserName As String, ByVal Passcode As String, ByVal stream As String, ByVal Channel As String, ByVal sEndTime As String, ByVal Devicename As String, ByVal Port As String, ByVal sModelNo As String, ByVal useDDNS As String, ByVal ddns As String, ByVal sPath As String, ByVal FromScheduler As Boolean, ByVal RecordingType As String)
    ''' <summary>
    ''' Matches the four-argument StopRecord overload.
    ''' </summary>
    Public Delegate Sub DelegateStopRecording(ByVal DeviceName As String, ByVal ConnectionLost As String, ByVal SessionID As String, ByVal Channel As String)
    Public Delegate Sub DelegatesubRequestForRecordingServerStartStop(ByVal StartStop As Boolean)

End Class
