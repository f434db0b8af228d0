Imports SharedInterfaces
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Ipc
''' <summary>
''' Remote object for the shared messaging interface. Only RequestForRunningStatus acts; every other
''' member is a no-op here.
''' </summary>
Public Class Marshal1
    Inherits MarshalByRefObject
    Implements SharedInterfaces.ICommunicationService
    Public Sub RequestForRunningStatus(ByVal ApplicationName As String) Implements SharedInterfaces.ICommunicationService.RequestForRunningStatus
        General.ReceivedRunStatusRequest(ApplicationName)
    End Sub
    Public Sub RunStatus(ByVal StartStopFlag As String, ByVal ApplicationName As String) Implements SharedInterfaces.ICommunicationService.RunStatus

    End Sub
    Public Sub SendData(ByVal DeviceId As Long, ByVal DeviceName As String, ByVal DeviceType As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal PassCode As String, ByVal ModelName As String, ByVal CameraNo As String, ByVal AlarmType As String, ByVal DateTimeString As String) Implements SharedInterfaces.ICommunicationService.SendData

    End Sub
    Public Sub ActiveUserInPVP(ByVal UserName As String, ByVal UserID As String) Implements SharedInterfaces.ICommunicationService.ActiveUserInPVP

    End Sub
    Public Sub CommentsOnAlarm(ByVal Comments As String, ByVal AlarmID As Long) Implements SharedInterfaces.ICommunicationService.CommentsOnAlarm

    End Sub
    Public Sub ReceiveRecordingServerStatus(ByVal StartStopStatus As String) Implements SharedInterfaces.ICommunicationService.ReceiveRecordingServerStatus

    End Sub
    Public Sub RequestForRecordingServerStartStop(ByVal StartStopStatus As Boolean) Implements SharedInterfaces.ICommunicationService.RequestForRecordingServerStartStop

    End Sub
    Public Sub RequestForRecordingServerStatus() Implements SharedInterfaces.ICommunicationService.RequestForRecordingServerStatus
    End Sub
    Public Sub StartPlayback(ByVal ForFileName As String, ByVal DeviceName As String, ByVal AlarmID As Long, ByVal Comments As String, ByVal UserName As String) Implements SharedInterfaces.ICommunicationService.StartPlayback

    End Sub
    Public Sub RequestforRecordingPathChange(ByVal Path As String) Implements SharedInterfaces.ICommunicationService.RequestforRecordingPathChange

    End Sub
    Public Sub CheckRecordingStatus(ByVal DeviceName As String, ByVal StartStopFlag As Boolean, ByVal Channel As String) Implements SharedInterfaces.ICommunicationService.CheckRecordingStatus

    End Sub
    Public Sub ReceiveRecordingStatusWithRecordingType(ByVal DeviceName As String, ByVal RecordingType As String, ByVal StartStopStatus As Boolean, ByVal Channel As String) Implements SharedInterfaces.ICommunicationService.ReceiveRecordingStatusWithRecordingType

    End Sub
    Public Sub RecordScheduleChange(ByVal DeviceName As String, ByVal Channel As String) Implements SharedInterfaces.ICommunicationService.RecordScheduleChange

    End Sub
    Public Sub RequestRecordingStatusWithRecordingType(ByVal DeviceName As String, ByVal Channel As String) Implements SharedInterfaces.ICommunicationService.RequestRecordingStatusWithRecordingType

    End Sub
    Public Sub SendRecordingCommandforStartStop(ByVal DeviceName As String, ByVal DeviceType As String, ByVal IP As String, ByVal Port As String, ByVal UserName As String, ByVal PassCode As String, ByVal ModelName As String, ByVal Stream As Long, ByVal RecordingType As String, ByVal StartStopStatus As Boolean, ByVal Channel As String) Implements SharedInterfaces.ICommunicationService.SendRecordingCommandforStartStop

    End Sub

    Public Sub StopReconnectObject(ByVal DeviceName As String, ByVal channel As String) Implements SharedInterfaces.ICommunicationService.StopReconnectObject

    End Sub
End Class
Public Class Form1

    Public ipcCh As IpcChannel
    Public ipcCh2 As IpcChannel
    Public ipcChReceive As IpcChannel

    ' Create the interface reference for receiving data from pvp
    ' Create the interface reference for recording and pvp application
    Public Obj As SharedInterfaces.ICommunicationService
    ''' <summary>
    ''' The close is cancelled only in the Normal state, which hides the window to the tray. A
    ''' minimized window, the designer's start state, closes normally.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If WindowState = FormWindowState.Normal Then
            e.Cancel = True
            Me.Hide()
            WindowState = FormWindowState.Minimized
        Else
            AxLightWeightOcx1.Dispose()
        End If
    End Sub
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' If the icon cannot be loaded, the designer icon stays.
            NotifyIcon1.Icon = New System.Drawing.Icon(ApplicationIconChange)
        Catch ex As Exception

        End Try

        ' The load and exit paths both use the name "myClient1". Each registers it only around one
        ' call and unregisters it afterwards, so the two registrations never overlap.
        ipcCh2 = New IpcChannel("myClient1")
        Try
            SetTitleIcon(Me)
            ChannelServices.RegisterChannel(ipcCh2, False)
            Dim RemotePath As String = "ipc://IPChannelName/HostRemoteObj"
            ' Activator.GetObject only builds a proxy. The viewer is first contacted by RunStatus,
            ' so if it is not running the exception comes from that call, and startup goes on
            ' without the notice.
            Obj = CType(Activator.GetObject(GetType(ICommunicationService), RemotePath), ICommunicationService)
            Obj.RunStatus("Start", "ArchiveScheduler")
            ' Frees the channel name so the exit path can register it again.
            ChannelServices.UnregisterChannel(ipcCh2)
        Catch ex As Exception
            Try
                ChannelServices.UnregisterChannel(ipcCh2)
            Catch

            End Try
        End Try
        AxLightWeightOcx1.InitialStream()

        NotifyIcon1.Text = CheckCollection("Auto Archive Schedule Server")
        ShowArchiveProgressToolStripMenuItem.Text = CheckCollection("Show archive progress")
        LogToolStripMenuItem.Text = CheckCollection("Log")
        ViewLogFileToolStripMenuItem.Text = CheckCollection("View Logs")
        DeleteLogFileToolStripMenuItem.Text = CheckCollection("Clear Logs")
        CancelToolStripMenuItem.Text = CheckCollection("Cancel")
        ToolStripMenuItem1.Text = CheckCollection("Exit auto archive server")

        ' The balloon asks to stay for 2000 ms; clicking it opens the progress form.
        NotifyIcon1.ShowBalloonTip(2000, CheckCollection("Archive Server Started!"), CheckCollection("Click here to view archive progress!"), ToolTipIcon.Info)

    End Sub
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Try
            ' ApplicationModal keeps the confirmation in front of every window of this app.
            If MsgBox(CheckCollection("Are you sure you want to exit auto archive server?"), MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNo + MsgBoxStyle.Question, CheckCollection("Archive Scheduler")) = MsgBoxResult.Yes Then
                UpdateInLogFile(CheckCollection("Server Shutdown."))
                Try
                    ' Clearing the icon takes the tray icon away before End stops the process.
                    NotifyIcon1.Icon = Nothing
                    Dim frm As frmStartArchiveProcess = CType(Application.OpenForms("frmStartArchiveProcess"), frmStartArchiveProcess)
                    ' A nonzero handle means an archive stream is still open on the control. It is
                    ' closed before the control is disposed.
                    If frm IsNot Nothing AndAlso frm.ArchiveHandle <> 0 Then
                        AxLightWeightOcx1.CloseArchiveStream(frm.ArchiveHandle)
                    End If
                    AxLightWeightOcx1.Dispose()
                    System.GC.Collect()
                Catch ex As Exception

                End Try
                ' Uses the same channel name as the load path. The load path unregistered it, so
                ' registering it again does not collide.
                ipcCh = New IpcChannel("myClient1")
                Try
                    ChannelServices.RegisterChannel(ipcCh, False)
                    ' Create the interface reference for sending data fro rec to PVP
                    Dim RemotePath As String = "ipc://IPChannelName/HostRemoteObj"
                    Obj = CType(Activator.GetObject(GetType(ICommunicationService), RemotePath), ICommunicationService)
                    ' "Stop" with the same application name pairs this with the "Start" sent on
                    ' load.
                    Obj.RunStatus("Stop", "ArchiveScheduler")

                    ChannelServices.UnregisterChannel(ipcCh)
                Catch ex As Exception
                    ChannelServices.UnregisterChannel(ipcCh)
                End Try
                End
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ViewLogFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewLogFileToolStripMenuItem.Click
        ViewLog.Show()
    End Sub

    Private Sub DeleteLogFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLogFileToolStripMenuItem.Click
        If MsgBox(CheckCollection("Are you sure you want to clear logs?"), MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNo + MsgBoxStyle.Question, CheckCollection("Archive Scheduler")) = MsgBoxResult.Yes Then
            ' Both log files are truncated to empty, not deleted, so later writes reuse the same
            ' paths.
            System.IO.File.WriteAllText(LogFileName, "")
            System.IO.File.WriteAllText(LogFileName + "x", "")
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub ShowArchiveProgressToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowArchiveProgressToolStripMenuItem.Click
        frmArchiverProgress.Show()
    End Sub

    Private Sub NotifyIcon1_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.BalloonTipClicked
        frmArchiverProgress.Show()
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        frmArchiverProgress.Show()
        frmArchiverProgress.WindowState = FormWindowState.Normal
        frmArchiverProgress.Activate()
    End Sub
End Class
